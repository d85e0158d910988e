''' <summary>
''' What MyMessage hands to CustomDialogWindow. The two texts whose Length MyMessage reads start empty,
''' so overloads that omit them still work.
''' </summary>
Public Class MyDialogInfo
    Public Property AdditionalDetailsText As String = String.Empty
    Public Property Buttons As CustomDialogButtons
    ''' <summary>Milliseconds the buttons stay disabled after the dialog opens.</summary>
    Public Property ButtonsDisabledDelay As Integer
    Public Property Caption As String
    Public Property DefaultButton As CustomDialogResults
    Public Property FooterIcon As CustomDialogIcons
    Public Property FooterText As String = String.Empty
    Public Property InstructionHeading As String
    Public Property InstructionIcon As CustomDialogIcons
    Public Property InstructionText As String
End Class
