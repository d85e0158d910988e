' Shows a modal WPF dialog built from a MyDialogInfo parameter bag. Each public Show overload
' copies its arguments into a new MyDialogInfo and hands it to the private Show. The private Show
' fills the CustomDialogWindow's text and icon controls and collapses the parts that have no
' content. It then calls SetButtons to choose the visible buttons and the Enter/Escape bindings,
' blocks in ShowDialog, and returns the window's CustomDialogResult. Overloads declared from the
' five-argument button/icon version onward replace an empty title or heading with the shared
' MY_TITLE, so it should be set before they are called.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Windows
Imports System.Windows.Controls
Imports CommonControls.CustomDialogWindow

''' <summary>
''' Suppresses analysis rule CA1052, which flags a class whose members are all Shared but which is
''' not declared NotInheritable.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1052:StaticHolderTypesShouldBeSealed")> _
Public Class MyMessage
    ''' <summary>
    ''' Shared, mutable fallback text for the caption and heading. Only the overloads that test for
    ''' "" read it, and it is read at call time, so a later assignment changes every dialog shown
    ''' afterwards.
    ''' </summary>
    Public Shared MY_TITLE As String
    '''<summary>
    ''' Displays The Custom Dialog With Additional Details To The User With A Default Button.
    '''</summary>
    Private Shared Function Show(pobjMyDialogInfo As MyDialogInfo) As CustomDialogResults
        ' The button delay can only be passed through the constructor, so the window is created
        ' first and every other setting is applied to it afterwards.
        Dim objCustomDialogWindow As CustomDialogWindow = New CustomDialogWindow(pobjMyDialogInfo.ButtonsDisabledDelay)
        objCustomDialogWindow.tbCaption.Text = pobjMyDialogInfo.Caption
        ' FooterText must not be Nothing here because .Length is read directly. An empty footer
        ' text hides the footer icon as well, even when FooterIcon is set.
        If pobjMyDialogInfo.FooterText.Length > 0 Then
            objCustomDialogWindow.tbFooterText.Text = pobjMyDialogInfo.FooterText
            If pobjMyDialogInfo.FooterIcon <> CustomDialogIcons.None Then
                ' GetIcon returns Nothing only for None, and None is excluded by the test above,
                ' so BitmapImage always receives a real relative Uri here.
                objCustomDialogWindow.imgFooterIcon.Source = New Media.Imaging.BitmapImage(GetIcon(pobjMyDialogInfo.FooterIcon))
            Else
                objCustomDialogWindow.imgFooterIcon.Visibility = Visibility.Collapsed
            End If
        Else
            objCustomDialogWindow.tbFooterText.Visibility = Visibility.Collapsed
            objCustomDialogWindow.imgFooterIcon.Visibility = Visibility.Collapsed
        End If
        ' With no instruction icon the image is collapsed rather than cleared, so it takes no
        ' space in the layout.
        If pobjMyDialogInfo.InstructionIcon = CustomDialogIcons.None Then
            objCustomDialogWindow.imgInstructionIcon.Visibility = Visibility.Collapsed
        Else
            objCustomDialogWindow.imgInstructionIcon.Source =
                New Media.Imaging.BitmapImage(GetIcon(pobjMyDialogInfo.InstructionIcon))
        End If
        objCustomDialogWindow.tbInstructionText.Text = pobjMyDialogInfo.InstructionText
        objCustomDialogWindow.tbInstructionHeading.Text = pobjMyDialogInfo.InstructionHeading
        ' An empty details text hides the whole expander, not just its text block, so the user
        ' never sees an empty expandable section.
        If pobjMyDialogInfo.AdditionalDetailsText.Length > 0 Then
            objCustomDialogWindow.tbAdditionalDetailsText.Text = pobjMyDialogInfo.AdditionalDetailsText
        Else
            objCustomDialogWindow.expAdditionalDetails.Visibility = Visibility.Collapsed
        End If


        ' SetButtons runs after the content is filled and before the window is shown. If it throws
        ' ArgumentOutOfRangeException, the window is never displayed and the exception reaches the
        ' public caller.
        SetButtons(objCustomDialogWindow, pobjMyDialogInfo)
        objCustomDialogWindow.ShowInTaskbar = False
        ' ShowDialog blocks until the window closes, so the result below is read only after the
        ' user has dismissed the dialog.
        objCustomDialogWindow.ShowDialog()
        LogDialog()
        Return objCustomDialogWindow.CustomDialogResult
    End Function
    ''' <summary>
    ''' Maps each icon value to a relative png Uri. Error and Exclamation share values with Stop (4)
    ''' and Warning (5), so they fall into those cases. For example, CustomDialogIcons.Error yields
    ''' "CustomDialogStop.png". A value cast from an integer outside 0–5 reaches Case Else and
    ''' throws.
    ''' </summary>
    Private Shared Function GetIcon(enumCustomDialogIcon As CustomDialogIcons) As Uri
        Select Case enumCustomDialogIcon
            Case CustomDialogIcons.Information
                Return New Uri("CustomDialogInformation.png", UriKind.Relative)
            Case CustomDialogIcons.None
                Return Nothing
            Case CustomDialogIcons.Question
                Return New Uri("CustomDialogQuestion.png", UriKind.Relative)
            Case CustomDialogIcons.Shield
                Return New Uri("CustomDialogShield.png", UriKind.Relative)
            Case CustomDialogIcons.Stop
                Return New Uri("CustomDialogStop.png", UriKind.Relative)
            Case CustomDialogIcons.Warning
                Return New Uri("CustomDialogWarning.png", UriKind.Relative)
            Case Else
                Throw New ArgumentOutOfRangeException("enumCustomDialogIcon", enumCustomDialogIcon.ToString,
                                                      "Programmer did not program for this icon.")
        End Select
    End Function
    Private Shared Sub LogDialog()
    End Sub
    ''' <summary>
    ''' Works in two independent steps. The first collapses the buttons that Buttons excludes; for
    ''' example, OKCancel collapses No and Yes and leaves OK and Cancel visible. The second binds
    ''' Enter (IsDefault) and Escape (IsCancel).
    ''' </summary>
    Private Shared Sub SetButtons(obj As CustomDialogWindow, pobjMyDialogInfo As MyDialogInfo)
        Select Case pobjMyDialogInfo.Buttons
            Case CustomDialogButtons.OK
                obj.btnCancel.Visibility = Visibility.Collapsed
                obj.btnNo.Visibility = Visibility.Collapsed
                obj.btnYes.Visibility = Visibility.Collapsed
            Case CustomDialogButtons.OKCancel
                obj.btnNo.Visibility = Visibility.Collapsed
                obj.btnYes.Visibility = Visibility.Collapsed
            Case CustomDialogButtons.YesNo
                obj.btnOK.Visibility = Visibility.Collapsed
                obj.btnCancel.Visibility = Visibility.Collapsed
            Case CustomDialogButtons.YesNoCancel
                obj.btnOK.Visibility = Visibility.Collapsed
            Case Else
                Throw New ArgumentOutOfRangeException("Buttons", pobjMyDialogInfo.Buttons.ToString,
                                                      "Programmer did not program for this selection.")
        End Select
        ' DefaultButton is not compared with Buttons. The button it names gets IsDefault whether
        ' or not the first step left it visible. btnCancel receives IsCancel in every accepted
        ' case.
        Select Case pobjMyDialogInfo.DefaultButton
            ' When Cancel is the default, btnCancel is bound to both Enter and Escape.
            Case CustomDialogResults.Cancel
                obj.btnCancel.IsDefault = True : obj.btnCancel.IsCancel = True
            Case CustomDialogResults.No
                obj.btnNo.IsDefault = True : obj.btnCancel.IsCancel = True
            ' None leaves every button without IsDefault, so Enter triggers no button while Escape
            ' still goes to btnCancel.
            Case CustomDialogResults.None
                obj.btnCancel.IsCancel = True
            Case CustomDialogResults.OK
                obj.btnOK.IsDefault = True : obj.btnCancel.IsCancel = True
            Case CustomDialogResults.Yes
                obj.btnYes.IsDefault = True : obj.btnCancel.IsCancel = True
            Case Else
                Throw New ArgumentOutOfRangeException("DefaultButton", pobjMyDialogInfo.DefaultButton.ToString, _
                                                      "Programmer did not program for this selection.")
        End Select
    End Sub

    ''' <summary>
    ''' Displays The Custom Dialog With Additional Details.
    ''' </summary>
    ''' <param name="FooterText">The test in the Footer</param>
    ''' <param name="FooterIcon">The Icon to be displayed in the footer</param>
    ''' <param name="ButtonsDisabledDelay">time set for buttons to be disabled</param>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
                                ByVal DetailMessageText As String, Buttons As CustomDialogButtons, Icon As CustomDialogIcons, _
                                FooterText As String, FooterIcon As CustomDialogIcons, _
                                ButtonsDisabledDelay As Integer, ByVal DefaultButton As CustomDialogResults) _
                                As CustomDialogResults
        Dim result As CustomDialogResults = CustomDialogResults.None
        ' The only overload that sets all ten fields. Title and heading are passed as given, with
        ' no MY_TITLE fallback.
        Dim MyDialogInfo As New MyDialogInfo _
            With {.AdditionalDetailsText = DetailMessageText, .Buttons = Buttons, _
                  .ButtonsDisabledDelay = ButtonsDisabledDelay, .Caption = Title, .DefaultButton = DefaultButton, _
                  .FooterIcon = FooterIcon, .FooterText = FooterText, .InstructionHeading = MessageHeading, _
                  .InstructionIcon = Icon, .InstructionText = MessageText}
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog With Additional Details.
    ''' </summary>
    ''' <param name="FooterText">The test in the Footer</param>
    ''' <param name="FooterIcon">The Icon to be displayed in the footer</param>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
                                ByVal DetailMessageText As String, Buttons As CustomDialogButtons, Icon As CustomDialogIcons, _
                                FooterText As String, FooterIcon As CustomDialogIcons, _
                                ByVal DefaultButton As CustomDialogResults) _
                                As CustomDialogResults
        Dim result As CustomDialogResults = CustomDialogResults.None
        ' Same as above but without ButtonsDisabledDelay, so the window is built with whatever
        ' delay MyDialogInfo holds by default.
        Dim MyDialogInfo As New MyDialogInfo _
            With {.AdditionalDetailsText = DetailMessageText, .Buttons = Buttons, _
                  .Caption = Title, .DefaultButton = DefaultButton, _
                  .FooterIcon = FooterIcon, .FooterText = FooterText, .InstructionHeading = MessageHeading, _
                  .InstructionIcon = Icon, .InstructionText = MessageText}
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog With Additional Details.
    ''' </summary>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
                                ByVal DetailMessageText As String, Buttons As CustomDialogButtons, Icon As CustomDialogIcons, _
                                ByVal DefaultButton As CustomDialogResults) _
                                As CustomDialogResults
        Dim result As CustomDialogResults = CustomDialogResults.None
        ' No footer fields are set, so the footer's visibility depends on MyDialogInfo's default
        ' FooterText. FooterText must not be Nothing for the private Show to read its Length.
        Dim MyDialogInfo As New MyDialogInfo _
            With {.AdditionalDetailsText = DetailMessageText, .Buttons = Buttons, _
                  .Caption = Title, .DefaultButton = DefaultButton, _
                  .InstructionHeading = MessageHeading, _
                  .InstructionIcon = Icon, .InstructionText = MessageText}
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog With Additional Details.
    ''' </summary>
    ''' <param name="FooterText">The test in the Footer</param>
    ''' <param name="FooterIcon">The Icon to be displayed in the footer</param>
    ''' <param name="ButtonsDisabledDelay">time set for buttons to be disabled</param>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
                                ByVal DetailMessageText As String, Buttons As CustomDialogButtons, Icon As CustomDialogIcons, _
                                FooterText As String, FooterIcon As CustomDialogIcons, _
                                ButtonsDisabledDelay As Integer) _
                                As CustomDialogResults
        Dim result As CustomDialogResults = CustomDialogResults.None
        ' DefaultButton is not assigned, so SetButtons works from MyDialogInfo's default value for
        ' it.
        Dim MyDialogInfo As New MyDialogInfo _
            With {.AdditionalDetailsText = DetailMessageText, .Buttons = Buttons, _
                  .ButtonsDisabledDelay = ButtonsDisabledDelay, .Caption = Title, _
                  .FooterIcon = FooterIcon, .FooterText = FooterText, .InstructionHeading = MessageHeading, _
                  .InstructionIcon = Icon, .InstructionText = MessageText}
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog With Additional Details.
    ''' </summary>
    ''' <param name="FooterText">The test in the Footer</param>
    ''' <param name="FooterIcon">The Icon to be displayed in the footer</param>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
                                ByVal DetailMessageText As String, Buttons As CustomDialogButtons, Icon As CustomDialogIcons, _
                                FooterText As String, FooterIcon As CustomDialogIcons) _
                                As CustomDialogResults
        Dim result As CustomDialogResults = CustomDialogResults.None
        ' Neither ButtonsDisabledDelay nor DefaultButton is assigned, and Title is used without
        ' the MY_TITLE fallback.
        Dim MyDialogInfo As New MyDialogInfo _
            With {.AdditionalDetailsText = DetailMessageText, .Buttons = Buttons, _
                  .Caption = Title, _
                  .FooterIcon = FooterIcon, .FooterText = FooterText, .InstructionHeading = MessageHeading, _
                  .InstructionIcon = Icon, .InstructionText = MessageText}
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog Without Footer or AdditionalDetails
    ''' </summary>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
         Buttons As CustomDialogButtons, Icon As CustomDialogIcons) _
        As CustomDialogResults
        Dim result As CustomDialogResults = CustomDialogResults.None
        Dim MyDialogInfo As New MyDialogInfo _
                With {.Buttons = Buttons}
        ' VB's string "=" treats Nothing as equal to "", so a Nothing title also falls back. For
        ' example, Show("Saved", "", "", CustomDialogButtons.OK, CustomDialogIcons.Information)
        ' uses MY_TITLE for both caption and heading.
        If Title = "" Then Title = MY_TITLE
        If MessageHeading = "" Then MessageHeading = MY_TITLE
        MyDialogInfo.Caption = Title
        MyDialogInfo.InstructionHeading = MessageHeading
        MyDialogInfo.InstructionIcon = Icon
        MyDialogInfo.InstructionText = MessageText
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog With Additional Details.
    ''' </summary>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
                                ByVal DetailMessageText As String, Icon As CustomDialogIcons) _
                                As CustomDialogResults
        ' Buttons and DefaultButton are not assigned, so the button layout comes from
        ' MyDialogInfo's defaults.
        Dim result As CustomDialogResults = CustomDialogResults.None
        Dim MyDialogInfo As New MyDialogInfo
        With MyDialogInfo
            .AdditionalDetailsText = DetailMessageText
            ' The fallback must run before .Caption and .InstructionHeading are assigned below;
            ' otherwise the empty values would already have been stored.
            If Title = "" Then Title = MY_TITLE
            If MessageHeading = "" Then MessageHeading = MY_TITLE
            .Caption = Title
            .InstructionHeading = MessageHeading
            .InstructionIcon = Icon
            .InstructionText = MessageText
        End With
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog Without Additional Details.
    ''' </summary>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
                                 Icon As CustomDialogIcons) _
                                As CustomDialogResults
        ' Sets only the caption, heading, icon and message. Details, footer, buttons and default
        ' button all come from MyDialogInfo's defaults.
        Dim result As CustomDialogResults = CustomDialogResults.None
        Dim MyDialogInfo As New MyDialogInfo
        With MyDialogInfo
            If Title = "" Then Title = MY_TITLE
            If MessageHeading = "" Then MessageHeading = MY_TITLE
            .Caption = Title
            .InstructionHeading = MessageHeading
            .InstructionIcon = Icon
            .InstructionText = MessageText
        End With
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog With Additional Details.
    ''' </summary>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
        ByVal DetailMessageText As String, Buttons As CustomDialogButtons) _
        As CustomDialogResults

        ' Buttons is assigned but no icon, so InstructionIcon keeps its MyDialogInfo default and
        ' the instruction image is collapsed only if that default is None.
        Dim result As CustomDialogResults = CustomDialogResults.None
        Dim MyDialogInfo As New MyDialogInfo
        With MyDialogInfo
            .AdditionalDetailsText = DetailMessageText
            If Title = "" Then Title = MY_TITLE
            If MessageHeading = "" Then MessageHeading = MY_TITLE
            .Buttons = Buttons
            .Caption = Title
            .InstructionHeading = MessageHeading
            .InstructionText = MessageText
        End With
        result = Show(MyDialogInfo)
        Return result
    End Function
    ''' <summary>
    ''' Displays The Custom Dialog Without Buttons.
    ''' </summary>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String, _
        ByVal DetailMessageText As String) _
        As CustomDialogResults

        ' Buttons is not assigned here, so SetButtons still runs on MyDialogInfo's default Buttons
        ' value and the dialog shows whatever layout that value selects.
        Dim result As CustomDialogResults = CustomDialogResults.None
        Dim MyDialogInfo As New MyDialogInfo
        With MyDialogInfo
            If Title = "" Then Title = MY_TITLE
            If MessageHeading = "" Then MessageHeading = MY_TITLE
            .AdditionalDetailsText = DetailMessageText
            .Caption = Title
            .InstructionHeading = MessageHeading
            .InstructionText = MessageText
        End With
        result = Show(MyDialogInfo)
        Return result
    End Function

    ''' <summary>
    ''' Displays The Custom Dialog Without Additional Details.
    ''' </summary>
    Public Shared Function Show(MessageText As String, Title As String, MessageHeading As String) _
        As CustomDialogResults
        ' The shortest form: only the message text plus the title and heading, with the MY_TITLE
        ' fallback. Every other setting is left at MyDialogInfo's defaults.
        Dim result As CustomDialogResults = CustomDialogResults.None
        Dim MyDialogInfo As New MyDialogInfo
        With MyDialogInfo
            If Title = "" Then Title = MY_TITLE
            If MessageHeading = "" Then MessageHeading = MY_TITLE
            .Caption = Title
            .InstructionHeading = MessageHeading
            .InstructionText = MessageText
        End With
        result = Show(MyDialogInfo)
        Return result
    End Function
End Class

''' <summary>
''' Button layouts accepted by SetButtons. Any other value cast into this type makes SetButtons
''' throw.
''' </summary>
Public Enum CustomDialogButtons
    OK
    OKCancel
    YesNo
    YesNoCancel
End Enum
Public Enum CustomDialogIcons
    None
    Information
    Question
    Shield
    [Stop]
    Warning
    ''' <summary>
    ''' The names most callers use for Stop and Warning; they share those values and icons.
    ''' </summary>
    [Error] = [Stop]
    Exclamation = Warning
End Enum
''' <summary>
''' Used both as the dialog's return type and as DefaultButton. As a default, None binds Escape but
''' not Enter, and it is also the starting value of each overload's local result before Show
''' overwrites it.
''' </summary>
Public Enum CustomDialogResults
    None
    OK
    Cancel
    Yes
    No
End Enum
