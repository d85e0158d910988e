' Declares, for the chart form, default colours as enums whose Red, Green and Blue members hold
' 0–255 components, plus a delegate type taking one string.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.SqlClient

Namespace Chart
Partial Public Class frmChart
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Enum members may share values, as Green and Blue do here, so converting such a value back to
    ''' a name is ambiguous.
    ''' </summary>
    Private Enum DefaultFootNoteColor
        Red = 255
        Green = 0
        Blue = 0
    End Enum
    Private Enum DefaultLegendsColor
        Red = 255
        Green = 255
        Blue = 255
    End Enum
    Private Enum DefaultPriceColor
        Red = 0
        Green = 255
        Blue = 0
    End Enum
    Private Enum DefaultVolumeColor
        Red = 0
        Green = 0
        Blue = 255
    End Enum
    Private Enum DefaultGridsColor
        Red = 0
        Green = 0
        Blue = 0
    End Enum
    Private Enum DefaultWallColor
        Red = 0
        Green = 0
        Blue = 0
    End Enum

    Private Delegate Sub del_PrintChartLable(ByVal pstrName As String)

End Class
End Namespace
