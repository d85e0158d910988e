' A dialog for viewing and reassigning keyboard shortcuts for each form of an application, with
' all data read and saved through a KeyMapController. Load fills a list with the form entries.
' Choosing a form lists its FormKeyMapping entries, each given an action name from the controller.
' Choosing a mapping shows its current key and puts its KeyData in the Tag of the new-key box.
' KeyDown builds a display string in mstrKeyCode, KeyPress wipes typed characters, and KeyUp
' decides whether that string is shown; Assign and Remove then save the selected mapping through
' the controller.
Option Strict On
Option Explicit On
Imports CommonDialog
Imports GUI

Public Class frmFormMaster

    ''' <summary>
    ''' Shared by every handler. It comes from the caller or, when the caller passed Nothing, is
    ''' created in Load from the user id and application name.
    ''' </summary>
    Private mobjKeyMapController As KeyMapController
    Private mintUserId As Integer
    Private mstrApplicationName As String

    ''' <summary>
    ''' Built in KeyDown and shown by KeyUp. For Ctrl+K it becomes "Control ,K"; with no modifier it
    ''' is just the key name, such as "F5".
    ''' </summary>
    Private mstrKeyCode As String
    ''' <summary>
    ''' Runs only the designer setup. The public constructor chains to it so that the controls exist
    ''' before the fields are set.
    ''' </summary>
    Private Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The user id is narrowed with CInt, which throws OverflowException for values outside the
    ''' Integer range.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long, ByVal pstrApplicationName As String, ByVal pobjKeyMapController As KeyMapController)
        Me.New()

        mintUserId = CInt(plngUserId)
        mstrApplicationName = pstrApplicationName
        mobjKeyMapController = pobjKeyMapController
    End Sub

    Private Sub frmFormMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objFormMaster As FormMaster

        ' Assign and Remove start disabled and are turned on only by the focus handlers of the two
        ' key boxes.
        btnAssign.Enabled = False
        btnRemove.Enabled = False

        If mobjKeyMapController Is Nothing Then
            mobjKeyMapController = New KeyMapController(mintUserId, mstrApplicationName)
        End If

        If Not mobjKeyMapController.FormMasterCollection Is Nothing Then

            ' The FormMaster objects themselves become list items, so their ToString gives the
            ' visible text and SelectedItem can be cast back to read ID.
            For Each objFormMaster In mobjKeyMapController.FormMasterCollection.Values
                lstFormMaster.Items.Add(objFormMaster)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Scans every mapping for the selected form's ID and, for each match, every action. When
    ''' several actions share an ActionCode, the last one's name wins. The name is written onto the
    ''' shared mapping object, and btnAssign later reads it for its clash message.
    ''' </summary>
    Private Sub lstFormMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFormMaster.SelectedIndexChanged

        Dim objFormKeyMapping As FormKeyMapping
        Dim objActionMaster As ActionMaster

        lstFormKeyMapping.Items.Clear()

        If Not lstFormMaster.SelectedItem Is Nothing Then

            For Each objFormKeyMapping In mobjKeyMapController.FormKeyMappingCollection
                If objFormKeyMapping.FormID = CType(lstFormMaster.SelectedItem, FormMaster).ID Then

                    For Each objActionMaster In mobjKeyMapController.ActionMasterCollection
                        If objActionMaster.ActionID = objFormKeyMapping.ActionCode Then
                            objFormKeyMapping.ActionName = objActionMaster.Name
                        End If
                    Next

                    lstFormKeyMapping.Items.Add(objFormKeyMapping)
                End If

            Next

        End If

        ' The tooltip repeats the selected text, so entries too long for the list can be read in
        ' full.
        ttpKeyMapping.SetToolTip(lstFormMaster, lstFormMaster.Text)
        sbarTotal.Text = ""

    End Sub

    ''' <summary>
    ''' Also called directly by btnAssign with Nothing arguments, only to refresh the boxes after a
    ''' save.
    ''' </summary>
    Private Sub lstFormKeyMapping_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFormKeyMapping.SelectedIndexChanged

        Dim objFormKeyMapping As FormKeyMapping

        txtNewShortcutKey.Clear()
        sbarTotal.Text = ""

        If Not lstFormKeyMapping.SelectedItem Is Nothing Then

            objFormKeyMapping = CType(lstFormKeyMapping.SelectedItem, FormKeyMapping)
            txtCurrentKey.Text = objFormKeyMapping.KeyCode
            txtNewShortcutKey.Tag = objFormKeyMapping.KeyData

            ' A locked mapping disables the new-key box and explains why in the status bar. Remove
            ' and the save step check IsModifiable again on their own.
            If objFormKeyMapping.IsModifiable = False Then
                txtNewShortcutKey.Enabled = False

                sbarTotal.Text = "This Shortcut key cannot be modified."

            Else
                txtNewShortcutKey.Enabled = True

            End If

        End If

        ttpKeyMapping.SetToolTip(lstFormKeyMapping, lstFormKeyMapping.Text)

    End Sub

    ''' <summary>
    ''' Takes the mapping from the list's current selection and, if it is modifiable, overwrites
    ''' KeyCode and KeyData and saves it. It then blanks both key boxes and resets the Tag to 0, so
    ''' stale key data does not carry over to the next edit.
    ''' </summary>
    Private Sub SaveEditedRecord(ByVal pobjFKM As FormKeyMapping, ByVal pstrNewKey As String, ByVal pintKeyData As Integer)

        pobjFKM = CType(lstFormKeyMapping.SelectedItem, FormKeyMapping)

        If pobjFKM.IsModifiable Then
            pobjFKM.KeyCode = pstrNewKey
            pobjFKM.KeyData = CInt(pintKeyData)
            mobjKeyMapController.SaveFormKeyMapping(pobjFKM)
            txtNewShortcutKey.Text = ""
            txtCurrentKey.Text = ""
            txtNewShortcutKey.Tag = 0
        Else
            MyMessage.Show("This Key Cannot Be Modified", "", Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.close()
    End Sub

    ''' <summary>
    ''' Removing keeps the mapping but saves it with an empty KeyCode and KeyData 0. A missing
    ''' selection or a locked mapping ends the handler before anything changes.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Dim objFormKeyMapping As FormKeyMapping

        objFormKeyMapping = CType(lstFormKeyMapping.SelectedItem, FormKeyMapping)
        If objFormKeyMapping Is Nothing Then
            Exit Sub
        ElseIf Not objFormKeyMapping.IsModifiable Then
            MyMessage.Show("This Key Cannot Be Modified", "", Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        objFormKeyMapping.KeyCode = ""
        objFormKeyMapping.KeyData = 0
        mobjKeyMapController.SaveFormKeyMapping(objFormKeyMapping)
        txtCurrentKey.Text = ""

    End Sub

    ''' <summary>
    ''' Assignment is refused when another action of the same form already uses the typed key. A
    ''' mapping re-saving its own key is allowed, because entries with the same ActionCode are
    ''' skipped.
    ''' </summary>
    Private Sub btnAssign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAssign.Click

        Dim objFormKeyMapping As FormKeyMapping
        Dim objSingleFormKeyMapping As FormKeyMapping
        Dim strNewKey As String
        Dim intKeyData As Integer
        Dim strFormName As String
        Dim strMessage() As String

        If Not txtNewShortcutKey.Text.Trim Is Nothing And txtNewShortcutKey.Text.Trim <> "" Then

            objFormKeyMapping = Nothing
            strNewKey = txtNewShortcutKey.Text.Trim

            ' When the Tag is Nothing, intKeyData keeps its default of 0.
            If txtNewShortcutKey.Tag Is Nothing Then
            Else
                intKeyData = CInt(txtNewShortcutKey.Tag)
            End If

            objSingleFormKeyMapping = CType(lstFormKeyMapping.SelectedItem, FormKeyMapping)
            If objSingleFormKeyMapping Is Nothing Then
                Exit Sub
            End If

            For Each objFormKeyMapping In mobjKeyMapController.FormKeyMappingCollection

                If objFormKeyMapping.FormID = objSingleFormKeyMapping.FormID Then
                    If objFormKeyMapping.ActionCode <> objSingleFormKeyMapping.ActionCode Then

                        ' The comparison ignores case and surrounding spaces, so a stored "control
                        ' ,k" clashes with a typed "Control ,K".
                        If objFormKeyMapping.KeyCode.Trim.ToUpper = txtNewShortcutKey.Text.Trim.ToUpper Then

                            ' The form name comes from the FormMasterCollection by FormID, and the
                            ' message joins five parts, including the clashing action's name.
                            strFormName = mobjKeyMapController.FormMasterCollection.FormMaster(objSingleFormKeyMapping.FormID).Description.ToString
                            ReDim strMessage(4)
                            strMessage(0) = "The shortcut key is already assigned to the - " & """"
                            strMessage(1) = objFormKeyMapping.ActionName
                            strMessage(2) = """" & " Action in the form "
                            strMessage(3) = strFormName
                            strMessage(4) = ". " & vbCrLf & " Please assign a different shortcut key."
                            MyMessage.Show(String.Concat(strMessage), "", Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                            Exit Sub

                        End If

                    End If

                End If
            Next

            ' Reached only when the loop finds no clash. Calling the selection handler afterwards
            ' reloads the current-key box from the saved mapping.
            SaveEditedRecord(objFormKeyMapping, strNewKey, intKeyData)
            lstFormKeyMapping_SelectedIndexChanged(Nothing, Nothing)
        Else
            ' Shown when the new-key box is empty or contains only spaces.
            MyMessage.Show("Pls Assign a shotcut Key", "", Me.mytext, CommonDialog.CustomDialogIcons.Exclamation)
        End If

    End Sub

    Private Sub txtCurrentKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentKey.GotFocus

        btnRemove.Enabled = True

    End Sub

    ''' <summary>
    ''' In VB, comparing a string with Nothing treats Nothing as an empty string. Remove therefore
    ''' stays enabled only while the current-key box holds visible text.
    ''' </summary>
    Private Sub txtCurrentKey_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentKey.LostFocus

        If txtCurrentKey.Text.Trim <> Nothing Then
            btnRemove.Enabled = True
        Else
            btnRemove.Enabled = False
        End If

    End Sub

    Private Sub txtNewShortcutKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewShortcutKey.GotFocus

        btnAssign.Enabled = True

    End Sub

    ''' <summary>
    ''' Uses the same rule as the current-key box: Assign stays enabled after leaving only if a key
    ''' text is present.
    ''' </summary>
    Private Sub txtNewShortcutKey_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewShortcutKey.LostFocus

        If txtNewShortcutKey.Text.Trim <> Nothing Then
            btnAssign.Enabled = True
        Else
            btnAssign.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The Tag gets e.KeyData, which combines the key code with the modifier bits, so Ctrl+K and K
    ''' store different numbers. The log lines record the raw values for each press.
    ''' </summary>
    Private Sub txtNewShortcutKey_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewShortcutKey.KeyDown
        ' first clear the texts

        If CBool(e.Modifiers <> Windows.Forms.Keys.None) Then
            txtNewShortcutKey.Text = ""
            txtNewShortcutKey.Tag = 0
        End If

        ' Leaves Alt+F4 unhandled, so this handler does not consume the usual window-close
        ' combination.
        If (e.KeyCode = Keys.F4) And e.Alt Then
            e.Handled = False
        End If
        If e.Modifiers = Keys.None Then
            mstrKeyCode = e.KeyCode.ToString
        Else
            mstrKeyCode = e.Modifiers.ToString & " ," & e.KeyCode.ToString
        End If
        txtNewShortcutKey.Tag = e.KeyData
        Infrastructure.Logger.WriteLog("=================")
        infrastructure.logger.writelog("e.KeyData.ToString = " & e.KeyData.ToString)
        infrastructure.logger.writelog("e.KeyValue = " & e.KeyValue)
        infrastructure.logger.writelog("e.Modifiers = " & CInt(e.Modifiers))
        infrastructure.logger.writelog("e.Data = " & CInt(e.KeyData))
    End Sub

    Private Sub txtNewShortcutKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewShortcutKey.KeyUp


        ' In VB, And binds tighter than Or, so the last term means Ctrl together with F. Digits,
        ' punctuation, navigation keys, lock keys, Space, numpad operators and the Windows keys
        ' are never accepted and clear the box.
        If e.KeyCode = Keys.PageDown _
            Or e.KeyCode = Keys.Next _
            Or e.KeyCode = Keys.NumLock _
            Or e.KeyCode = Keys.PageUp _
            Or e.KeyCode = Keys.Prior _
            Or e.KeyCode = Keys.Snapshot _
            Or e.KeyCode = Keys.Scroll _
            Or e.KeyCode = Keys.CapsLock _
            Or e.KeyCode = Keys.Pause _
            Or e.KeyCode = Keys.Capital _
            Or e.KeyCode = Keys.PageUp _
            Or e.KeyCode = Keys.Oemtilde _
            Or e.KeyCode = Keys.LWin _
            Or e.KeyCode = Keys.RWin _
            Or e.KeyCode = Keys.OemQuestion _
            Or e.KeyCode = Keys.OemPeriod _
            Or e.KeyCode = Keys.Oemcomma _
            Or e.KeyCode = Keys.Space _
            Or e.KeyCode = Keys.PrintScreen _
            Or e.KeyCode = Keys.Right _
            Or e.KeyCode = Keys.Right _
            Or e.KeyCode = Keys.Left _
            Or e.KeyCode = Keys.Up _
            Or e.KeyCode = Keys.Down _
            Or e.KeyCode = Keys.OemQuotes _
            Or e.KeyCode = Keys.OemSemicolon _
            Or e.KeyCode = Keys.OemOpenBrackets _
            Or e.KeyCode = Keys.OemCloseBrackets _
            Or e.KeyCode = Keys.OemPipe _
            Or e.KeyCode = Keys.OemBackslash _
            Or e.KeyCode = Keys.PrintScreen _
            Or e.KeyCode = Keys.Divide _
            Or e.KeyCode = Keys.Multiply _
            Or e.KeyCode = Keys.Subtract _
            Or e.KeyCode = Keys.Add _
            Or e.KeyCode = Keys.Add _
            Or e.KeyCode = Keys.OemMinus _
            Or (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) _
            Or e.Control And e.KeyCode = Keys.F Then
            txtNewShortcutKey.Clear()
        Else
            ' allow function keys without modifier key
            If e.Modifiers <> Keys.None OrElse e.KeyCode = Keys.Delete _
                OrElse (CInt(e.KeyData) >= Keys.F1 AndAlso CInt(e.KeyData) <= Keys.F12) Then

                ' A modifier key or Tab released alone never becomes a shortcut; only the key
                ' after the modifiers does.
                If Not (e.KeyCode = Keys.ControlKey Or e.KeyCode = Keys.Control Or e.KeyCode = Keys.Shift Or e.KeyCode = Keys.ShiftKey Or e.KeyCode = Keys.Alt _
                     Or e.KeyCode = Keys.Menu Or e.KeyCode = Keys.Tab) Then

                    If e.Modifiers = Keys.ControlKey Or e.Modifiers = Keys.Control Then
                        ' Ctrl+C, Ctrl+V, Ctrl+A and Ctrl+X are kept free for editing, so they
                        ' leave the box empty.
                        If e.KeyCode = Keys.C Or e.KeyCode = Keys.V Or e.KeyCode = Keys.A Or e.KeyCode = Keys.X Then
                            txtNewShortcutKey.Text = ""
                        Else
                            txtNewShortcutKey.Text = mstrKeyCode
                        End If

                    ElseIf e.Modifiers = Keys.ShiftKey Or e.Modifiers = Keys.Shift Then
                        ' Shift+F4, Alt+Tab and Alt+F4 are ignored, and so is F4 pressed with no
                        ' modifier.
                        If Not e.KeyCode = Keys.F4 Then
                            txtNewShortcutKey.Text = mstrKeyCode
                        End If
                    ElseIf e.Modifiers = Keys.Alt Then
                        If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.F4 Then
                        Else
                            txtNewShortcutKey.Text = mstrKeyCode
                        End If
                    ElseIf e.KeyCode = Keys.F4 Then

                    Else
                        ' Reached by unmodified F1 to F12 and Delete, which are allowed without a
                        ' modifier. For example, pressing F5 shows "F5".
                        txtNewShortcutKey.Text = mstrKeyCode
                    End If
                End If
            Else
                ' Without modifiers, releasing Alt, Menu, Tab or F4 normally clears the box.
                ' Releasing Menu after a combination such as Ctrl+Alt keeps the text, because the
                ' KeyDown text "Control, Alt ,Menu" contains ", Alt".
                If e.KeyCode = Keys.Menu Or e.KeyData = Keys.Alt Or e.KeyData = Keys.Menu Or e.KeyData = Keys.Tab Or e.KeyCode = Keys.F4 Then
                    If e.KeyCode = Keys.Menu AndAlso mstrKeyCode.Contains(", Alt") Then
                        txtNewShortcutKey.Text = mstrKeyCode
                    Else
                        txtNewShortcutKey.Text = ""
                    End If
                ElseIf e.KeyData = Keys.Escape Then
                    ' Escape closes the dialog instead of being taken as a shortcut.
                    Me.Close()
                ElseIf Not (e.KeyCode = Keys.Control Or e.KeyCode = Keys.ControlKey Or e.KeyCode = Keys.Shift Or e.KeyCode = Keys.ShiftKey Or e.KeyCode = Keys.Delete) Then
                    ' Any other key pressed without Ctrl, Alt or Shift, such as a plain letter, is
                    ' rejected with a warning.
                    txtNewShortcutKey.Text = ""
                    MyMessage.Show("Any One of Ctrl, Alt, Shift should be present as a Modifier Key.", "", Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                End If

            End If

            ' An empty box also resets the Tag, so a later Assign cannot save key data that no
            ' longer matches any visible text.
            If txtNewShortcutKey.Text.Length = 0 Then
                txtNewShortcutKey.Tag = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' In WinForms, KeyPress fires between KeyDown and KeyUp. Clearing here removes any typed
    ''' character, leaving the text set only by KeyUp.
    ''' </summary>
    Private Sub txtNewShortcutKey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewShortcutKey.KeyPress

        txtNewShortcutKey.Clear()

    End Sub

End Class
