' Filters keystrokes in Windows Forms text boxes through shared KeyPress handlers that set
' e.Handled to reject characters. MapSpecialKeyPressEvent walks a form's control tree, recursing
' into panels, group boxes, tab controls and tab pages. It attaches the tilde-and-pipe filter to
' every text box it finds, plus the numeric filter when the box's Tag names an amount, percentage
' or numeric field. The numeric-style handlers act only while e.Handled is still False, so the
' order in which handlers are attached decides which one wins.
Option Explicit On

Imports System.Windows.Forms

<Serializable()> _
Public Class UtilityKeyEvents

    ''' <summary>
    ''' To map special key press event dynamically after adding the event from form's form load.
    ''' </summary>
    ''' <param name="pobjControls">List of controls from the form</param>
    Public Shared Function MapSpecialKeyPressEvent(ByRef pobjControls As Control.ControlCollection) As Boolean
        'To map special key press event dynamically after adding the event from form's form load.
        For Each lCurrentControl As Control In pobjControls
            'For Text Box - numeric event
            If lCurrentControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then
                ' Attached before the numeric handler so that a tilde or pipe is already Handled
                ' when the numeric handler runs, and that handler then skips its own check. Each
                ' call adds the handlers again, so mapping the same controls twice makes each
                ' handler fire twice.
                AddHandler lCurrentControl.KeyPress, New KeyPressEventHandler(AddressOf TextBox_SpecialCustom_KeyPress)
                If (lCurrentControl.Tag IsNot Nothing) Then
                    ' Tag comparison ignores case, e.g. a Tag of "amount" matches an AMOUNT_TAG of
                    ' "Amount".
                    If lCurrentControl.Tag.ToUpper() = Constants.General.AMOUNT_TAG.ToUpper() _
                    Or lCurrentControl.Tag.ToUpper() = Constants.General.PERCENTAGE_TAG.ToUpper() _
                    Or lCurrentControl.Tag.ToUpper() = Constants.General.NUMERIC_TAG.ToUpper() Then
                        AddHandler lCurrentControl.KeyPress, New KeyPressEventHandler(AddressOf TextBox_Numeric_KeyPress)
                    End If
                End If
            End If

            '--------------FOR CONTAINERS
            '------FOR PANEL 
            If lCurrentControl.GetType().ToString = Constants.General.TYPE_PANEL Then
                MapSpecialKeyPressEvent(lCurrentControl.Controls)
            End If

            '------FOR GROUP BOX
            If lCurrentControl.GetType().ToString = Constants.General.TYPE_GROUP_BOX Then
                MapSpecialKeyPressEvent(lCurrentControl.Controls)
            End If

            '------FOR TAB CONTROL                
            If lCurrentControl.GetType().ToString = Constants.General.TYPE_TAB_CONTROL Then
                ' A tab control's pages are reached through TabPages, so the children of each page
                ' are mapped here.
                Dim lTabControl As TabControl = CType(lCurrentControl, TabControl)
                For Each lCurrentTabPage As TabPage In lTabControl.TabPages
                    MapSpecialKeyPressEvent(lCurrentTabPage.Controls)
                Next
            End If

            '------FOR TAB PAGE
            If lCurrentControl.GetType().ToString = Constants.General.TYPE_TAB_PAGE Then
                MapSpecialKeyPressEvent(lCurrentControl.Controls)
            End If
        Next
        ' Returns True whatever was found, including for an empty collection.
        Return True
    End Function

    Public Shared Sub TextBox_SpecialCustom_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Leaves Handled unchanged for other keys, so later handlers still see False.
        If e.KeyChar = "~"c Or e.KeyChar = "|"c Then
            e.Handled = True
        End If
    End Sub

    Public Shared Sub TextBox_SpecialCharCustom_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Same as the filter above, but also rejects caret and space.
        If e.KeyChar = "~"c Or e.KeyChar = "|"c Or e.KeyChar = "^"c Or e.KeyChar = " "c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' For Text Box - numeric event Set Decimal
    ''' </summary>
    Public Shared Sub TextBox_Decimal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Not e.Handled Then
            ' Rejects by default, then reopens only for the digits 1 to 4 and Backspace.
            e.Handled = True

            If e.KeyChar = "1"c OrElse (e.KeyChar = "2"c OrElse (e.KeyChar = "3"c OrElse e.KeyChar = "4"c)) OrElse (e.KeyChar = ControlChars.Back) Then
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' For Text Box - numeric event
    ''' </summary>
    ''' <param name="sender">Form control</param>
    Public Shared Sub TextBox_Numeric_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Not e.Handled Then
            ' Rejects by default, then allows digits, Backspace, period, Tab and slash.
            e.Handled = True

            If IsNumeric(e.KeyChar) OrElse (e.KeyChar = ControlChars.Back) OrElse (e.KeyChar = "."c _
                OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c) Then
                e.Handled = False

                ' Only one decimal point may be typed: with text "12.5" a further "." is rejected,
                ' while with "125" it is accepted.
                If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For Text Box - numeric event
    ''' </summary>
    ''' <param name="sender">Form control</param>
    Public Shared Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Not e.Handled Then
            e.Handled = True

            ' Like the numeric filter but without the period, so a quantity takes digits, slash,
            ' Tab and Backspace only.
            If IsNumeric(e.KeyChar) OrElse (e.KeyChar = ControlChars.Back) OrElse (e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c) Then
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' For Text Box - numeric event
    ''' </summary>
    ''' <param name="sender">Form control</param>
    Public Shared Sub TextBox_Numeric_KeyPress_withMinusPlusSign(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Not e.Handled Then
            e.Handled = True

            If IsNumeric(e.KeyChar) OrElse (e.KeyChar = ControlChars.Back) OrElse (e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c) _
                OrElse (e.KeyChar = "-"c) Then
                e.Handled = False

                If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                    e.Handled = True
                End If
                ' A minus is accepted only while the text holds none, e.g. with text "-5" another
                ' "-" is rejected.
                If e.KeyChar = "-"c AndAlso InStr(CType(sender, TextBox).Text, "-") > 0 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ALLOWS only Letters, Numbers and space
    ''' </summary>
    ''' <param name="sender">Form control</param>
    Public Shared Sub TextBox_AvoidSpecialChars_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Unlike the other filters, this one does not check e.Handled first, so it overrides any
        ' earlier handler's decision for the same key. Tab is rejected here, and
        ' Char.IsLetterOrDigit also accepts letters and digits outside the Latin range.
        If (Char.IsLetterOrDigit(e.KeyChar) OrElse e.KeyChar = ControlChars.Back _
                        OrElse e.KeyChar = " "c) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

End Class
