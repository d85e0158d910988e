''' <summary>
''' Holds one table row's tooltip settings for ToolTipController, which keys it by project, form and
''' control name and uses it to build a fixed tooltip or an on-demand popup.
''' </summary>
Public Class ToolTipData

#Region "Dependent Objects"


#End Region

#Region "Properties"


    Public Property ProjectName As String


    Public Property FormName As String


    Public Property ControlName As String


    Public Property Title As String


    Public Property TipText As String


    Public Property IconType As ToolTipData.ttIconType

    Public Enum ttIconType
        TTNoIcon = 0
        TTIconInfo = 1
        TTIconWarning = 2
        TTIconError = 3
    End Enum

    Public Property Style As ToolTipData.ttStyleEnum

    Public Enum ttStyleEnum

        TTStandard = 0
        TTBalloon = 1

    End Enum


    Public Property Centered As Boolean

    Public Property TooltipWidth As Integer

    Public Property ForeColor As Integer

    Public Property BackColor As Integer

    Public Property TipFont As Font

    ''' <summary>
    ''' Used directly as the popup timer interval, in milliseconds.
    ''' </summary>
    Public Property VisibleTime As Integer

    Public Property DelayTime As Integer

    Public Property PopupOnDemand As Boolean

    ''' <summary>
    ''' Compared with each typed character to open an on-demand tip.
    ''' </summary>
    Public Property HelpChar As Char

    Public Property Exclude As Boolean

#End Region


End Class
