' Lets the user assign a form name to each of five panels through combo boxes cmb1 to cmb5 and
' save that layout to a per-user text file. The caller must set Pnl1Form to Pnl5Form before the
' form loads, because Load copies them into the combos only once. Save checks each combo in turn
' for duplicates, rejects an all-blank layout, asks for confirmation and then writes the file.
' Default deletes the file instead. In both cases the caller sees DialogResult.Yes, while Cancel
' gives No.
#Region "Imports"

Imports System.IO
Imports CommonDialog
Imports Utilities
Imports GUI

#End Region

Partial Public Class frmMstrScreenConfig

#Region "Constants & Data Member(s)"
    ''' <summary>
    ''' Name of File in which Forms Sequence is saved.
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FORMSSEQFILE As String = "MyHomePageFormsSeq.txt"

    ''' <summary>
    ''' Form Name that is Opened in Panel1.
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrPnl1Form As String

    ''' <summary>
    ''' Form Name that is Opened in Panel2.
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrPnl2Form As String

    ''' <summary>
    ''' Form Name that is Opened in Panel3.
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrPnl3Form As String

    ''' <summary>
    ''' Form Name that is Opened in Panel4.
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrPnl4Form As String

    ''' <summary>
    ''' Form Name that is Opened in Panel5.
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrPnl5Form As String

#End Region

#Region "Properties"

    ''' <summary>
    ''' Form Name that is Opened in Panel1.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Pnl1Form() As String
        Get
            Return mstrPnl1Form
        End Get
        Set(ByVal Value As String)

            ' Only the Load handler reads this field, so a value set after the form has loaded
            ' never reaches the combo.
            mstrPnl1Form = Value

        End Set
    End Property

    ''' <summary>
    ''' Form Name that is Opened in Panel2.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Pnl2Form() As String
        Get
            Return mstrPnl2Form
        End Get
        Set(ByVal Value As String)

            mstrPnl2Form = Value

        End Set
    End Property

    ''' <summary>
    ''' Form Name that is Opened in Panel3.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Pnl3Form() As String
        Get
            Return mstrPnl3Form
        End Get
        Set(ByVal Value As String)

            mstrPnl3Form = Value

        End Set
    End Property

    ''' <summary>
    ''' Form Name that is Opened in Panel4.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Pnl4Form() As String
        Get
            Return mstrPnl4Form
        End Get
        Set(ByVal Value As String)

            mstrPnl4Form = Value

        End Set
    End Property

    ''' <summary>
    ''' Form Name that is Opened in Panel5.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Pnl5Form() As String
        Get
            Return mstrPnl5Form
        End Get
        Set(ByVal Value As String)

            mstrPnl5Form = Value

        End Set
    End Property
#End Region

#Region "Display Screenshots Events"
    ''' <summary>
    ''' On Click of Cancel bnutton >> close current screen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel writes nothing, and the caller receives DialogResult.No.
        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

    ''' <summary>
    ''' On Form Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMstrScreenConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The background image is optional, and when the file is missing the panel keeps its
        ' designer background.
        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then

            pnlMain.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")

        End If

        ' Setting Text directly means a name that is not among the combo's items still shows and
        ' would be saved unchanged.
        cmb1.Text = mstrPnl1Form
        cmb2.Text = mstrPnl2Form
        cmb3.Text = mstrPnl3Form
        cmb4.Text = mstrPnl4Form
        cmb5.Text = mstrPnl5Form


    End Sub

    ''' <summary>
    ''' On Click of Save button >> Save setting to file & close current screen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim blnIsProperCombosSelected As Boolean = True

        ' Each later check runs only while the earlier ones passed, so the user sees at most one
        ' error message. For example, with cmb1 = "Orders" and cmb3 = "Orders", the CMB1 check
        ' fails, focuses cmb1, and CMB2 to CMB5 are never checked.
        blnIsProperCombosSelected = ValidateFormsPositons("CMB1")

        If blnIsProperCombosSelected = True Then
            blnIsProperCombosSelected = ValidateFormsPositons("CMB2")
        End If

        If blnIsProperCombosSelected = True Then
            blnIsProperCombosSelected = ValidateFormsPositons("CMB3")
        End If

        If blnIsProperCombosSelected = True Then
            blnIsProperCombosSelected = ValidateFormsPositons("CMB4")
        End If

        If blnIsProperCombosSelected = True Then
            blnIsProperCombosSelected = ValidateFormsPositons("CMB5")
        End If

        If blnIsProperCombosSelected = False Then
            Exit Sub
        End If

        ' This runs after the duplicate checks, which skip blank combos, so several empty panels
        ' are allowed as long as at least one is filled.
        If cmb1.Text.Trim.Length = 0 AndAlso cmb2.Text.Trim.Length = 0 AndAlso cmb3.Text.Trim.Length = 0 AndAlso _
            cmb4.Text.Trim.Length = 0 AndAlso cmb5.Text.Trim.Length = 0 Then


            CommonDialog.MyMessage.Show("All blocks should not be blank.Select at least one Form", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)

            cmb1.Focus()

            Exit Sub

        End If

        ' Answering No skips writing the file, yet DialogResult is still set to Yes below.
        If CommonDialog.MyMessage.Show("Do You Want Save Configuration? ", modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
            SaveFormsSeqSettings()
        End If

        ' Setting DialogResult on a form shown with ShowDialog closes it and returns this value to
        ' the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes


    End Sub

    ''' <summary>
    ''' Save Forms Sequence in file.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveFormsSeqSettings()

        'Forms Sequence File
        Dim strFormsListFile As String = Application.StartupPath & "\" & modMDI.gobjUtilityLoginDetails.UserId & "\" & FORMSSEQFILE

        ' The file sits in a subfolder named after the logged-in user's UserId under the
        ' application folder, so each user keeps a separate layout.
        Try

            ' The old file is deleted first because FileMode.Append would otherwise add the new
            ' lines after the old ones.
            If File.Exists(strFormsListFile) Then
                File.Delete(strFormsListFile)
            End If

            Dim objFileHandle As New System.IO.FileStream(strFormsListFile, System.IO.FileMode.Append, System.IO.FileAccess.Write)

            Dim objWriter As New System.IO.StreamWriter(objFileHandle)

            ' The file always holds two lines: a fixed header and one comma-separated value per
            ' panel in panel order. Blank panels stay as empty fields, so cmb1 = "Orders" with the
            ' rest blank writes "Orders,,,,".
            objWriter.WriteLine("PANEL1,PANEL2,PANEL3,PANEL4,PANEL5")
            objWriter.WriteLine(cmb1.Text.Trim & "," & cmb2.Text.Trim & "," & cmb3.Text.Trim & "," & cmb4.Text.Trim & "," & cmb5.Text.Trim)

            ' The writer is flushed and closed before the underlying stream so that buffered text
            ' reaches the file.
            objWriter.Flush()
            objWriter.Close()
            objFileHandle.Close()

            objWriter = Nothing
            objFileHandle = Nothing

        Catch ex As Exception
            ' The failure is only logged, the user gets no message, and btnSave_Click still
            ' returns DialogResult.Yes.
            Infrastructure.Logger.WriteLog("Error while creating " & FORMSSEQFILE & " file: " & ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Delete the Forms Sequence File & set default.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnDefaultConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultConfig.Click

        ' This is the same per-user path SaveFormsSeqSettings writes, so deleting it leaves no
        ' saved layout for this user.
        Dim strFormsListFile As String = Application.StartupPath & "\" & modMDI.gobjUtilityLoginDetails.UserId & "\" & FORMSSEQFILE

        If File.Exists(strFormsListFile) Then
            File.Delete(strFormsListFile)
        End If

        ' Yes is returned even when no file existed, so the caller handles Default the same way as
        ' Save.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes

    End Sub

    ''' <summary>
    ''' Returns False when the named combo holds a non-blank, trimmed value equal to any of the
    ''' other four combos. Before returning False it shows an error and moves focus to that combo.
    ''' An unknown combo name matches no case and returns True.
    ''' </summary>
    Private Function ValidateFormsPositons(ByVal pstrComboName As String) As Boolean
        Dim blnIsAllProperCombosSelected As Boolean = True
        Select Case pstrComboName
            Case "CMB1"
                ' Blank combos are skipped because two empty combos would compare equal and
                ' wrongly count as a duplicate.
                If cmb1.Text.Trim.Length > 0 Then
                    If cmb1.Text.Trim = cmb2.Text.Trim OrElse cmb1.Text.Trim = cmb3.Text.Trim OrElse _
                    cmb1.Text.Trim = cmb4.Text.Trim OrElse cmb1.Text.Trim = cmb5.Text.Trim Then

                        CommonDialog.MyMessage.Show("One Form Should be Placed in one Block Only", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        cmb1.Focus()
                        blnIsAllProperCombosSelected = False
                        Exit Select
                    End If
                End If

            ' This case and the three after it repeat the CMB1 logic, each comparing its own combo
            ' with the other four.
            Case "CMB2"
                If cmb2.Text.Trim.Length > 0 Then
                    If cmb2.Text.Trim = cmb1.Text.Trim OrElse cmb2.Text.Trim = cmb3.Text.Trim OrElse _
                    cmb2.Text.Trim = cmb4.Text.Trim OrElse cmb2.Text.Trim = cmb5.Text.Trim Then

                        CommonDialog.MyMessage.Show("One Form Should be Placed in one Block Only", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        cmb2.Focus()
                        blnIsAllProperCombosSelected = False
                        Exit Select
                    End If
                End If


            Case "CMB3"

                If cmb3.Text.Trim.Length > 0 Then
                    If cmb3.Text.Trim = cmb1.Text.Trim OrElse cmb3.Text.Trim = cmb2.Text.Trim OrElse _
                    cmb3.Text.Trim = cmb4.Text.Trim OrElse cmb3.Text.Trim = cmb5.Text.Trim Then

                        CommonDialog.MyMessage.Show("One Form Should be Placed in one Block Only", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        cmb3.Focus()
                        blnIsAllProperCombosSelected = False
                        Exit Select
                    End If
                End If


            Case "CMB4"
                If cmb4.Text.Trim.Length > 0 Then
                    If cmb4.Text.Trim = cmb1.Text.Trim OrElse cmb4.Text.Trim = cmb2.Text.Trim OrElse _
                    cmb4.Text.Trim = cmb3.Text.Trim OrElse cmb4.Text.Trim = cmb5.Text.Trim Then

                        CommonDialog.MyMessage.Show("One Form Should be Placed in one Block Only", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        cmb4.Focus()
                        blnIsAllProperCombosSelected = False
                        Exit Select
                    End If
                End If


            Case "CMB5"
                If cmb5.Text.Trim.Length > 0 Then
                    If cmb5.Text.Trim = cmb1.Text.Trim OrElse cmb5.Text.Trim = cmb2.Text.Trim OrElse _
                    cmb5.Text.Trim = cmb3.Text.Trim OrElse cmb5.Text.Trim = cmb4.Text.Trim Then

                        CommonDialog.MyMessage.Show("One Form Should be Placed in one Block Only", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        cmb5.Focus()
                        blnIsAllProperCombosSelected = False
                        Exit Select
                    End If
                End If


        End Select

        ' The result is True unless a duplicate was found in the selected case.
        Return blnIsAllProperCombosSelected

    End Function

#End Region

End Class
