' Holds theme colours as global RGB integers, all zero until ReadColorSettingsInGlobalVars loads
' them from UtilityThemeSetting, and offers a check for running inside the designer process.
Imports Utilities
Imports Infrastructure
Imports Utilities.DorrilixFormController
Imports System.Windows.Forms

Module SearchControlmodMDI


#Region "declarations"
    'For ThemeSettings starts

    Public gintMajorGrade1R As Integer = 0
    Public gintMajorGrade1G As Integer = 0
    Public gintMajorGrade1B As Integer = 0

    Public gintMajorGrade2R As Integer = 0
    Public gintMajorGrade2G As Integer = 0
    Public gintMajorGrade2B As Integer = 0

    Public gintMinorR As Integer = 0
    Public gintMinorG As Integer = 0
    Public gintMinorB As Integer = 0

    Public gintFontR As Integer = 0
    Public gintFontG As Integer = 0
    Public gintFontB As Integer = 0

#End Region

#Region "Interface Theme settings"
    Public Sub ReadColorSettingsInGlobalVars()
        Dim lobjSettings As UtilityThemeSetting
        lobjSettings = New UtilityThemeSetting
        Try
            lobjSettings.ReadSettings()
            Dim lstrRGBs As String = lobjSettings.StrThemeRGBs
            ' The theme string has nine pipe-separated parts, ordered minor, first major grade,
            ' second major grade, each as R, G, B; for example "10|20|30|40|50|60|70|80|90" gives
            ' minor 10,20,30 and grade two 70,80,90, each part converted implicitly to Integer.
            Dim RGB_array As String() = lstrRGBs.Split(New Char() {"|"c})
            gintMinorR = RGB_array(0)
            gintMinorG = RGB_array(1)
            gintMinorB = RGB_array(2)
            gintMajorGrade1R = RGB_array(3)
            gintMajorGrade1G = RGB_array(4)
            gintMajorGrade1B = RGB_array(5)
            gintMajorGrade2R = RGB_array(6)
            gintMajorGrade2G = RGB_array(7)
            gintMajorGrade2B = RGB_array(8)

            Dim lstrFontRGBs As String = lobjSettings.StrThemeFontRGBs
            Dim FontRGB_array As String() = lstrFontRGBs.Split(New Char() {"|"c})
            gintFontR = FontRGB_array(0)
            gintFontG = FontRGB_array(1)
            gintFontB = FontRGB_array(2)
        Catch ex As Exception
            ' Any failure, such as too few parts or a non-numeric part, is only logged; fields
            ' assigned before it keep their new values, so with five parts the minor colour and
            ' grade-one R and G change while the rest stay as they were.
            Logger.WriteLog("Error in ReadThemeSettingsInGlobalVars : " & ex.Message)
        Finally
            lobjSettings = Nothing
        End Try
    End Sub
#End Region

    ''' <summary>True when the host process is the designer (devenv).</summary>
    Public Function IsInDesignerMode() As Boolean
        Return Process.GetCurrentProcess().ProcessName.Trim().ToUpper() = "DEVENV"
    End Function

End Module
