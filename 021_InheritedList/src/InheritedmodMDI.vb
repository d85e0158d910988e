' Loads theme colours from stored settings into public module-level integers so other code can
' read them. ReadColorSettingsInGlobalVars splits a pipe-delimited theme string into nine values
' and a font string into three, and assigns them in order; until it runs, every value stays zero.
Option Strict On
Option Explicit On

Imports Utilities
Imports Infrastructure


Module InheritedmodMDI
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

    Public Sub ReadColorSettingsInGlobalVars()
        Dim objUtilityThemeSetting As New UtilityThemeSetting
        Try
            'first load Color
            objUtilityThemeSetting.ReadSettings()

            Dim strArrThemeRGBs As String()
            ' Expected order is minor RGB, then major grade 1, then major grade 2; for example
            ' "10|20|30|…" sets gintMinorR to 10.
            strArrThemeRGBs = objUtilityThemeSetting.StrThemeRGBs.Split(CChar("|"))
            gintMinorR = CInt(strArrThemeRGBs(0).ToString)
            gintMinorG = CInt(strArrThemeRGBs(1).ToString)
            gintMinorB = CInt(strArrThemeRGBs(2).ToString)
            gintMajorGrade1R = CInt(strArrThemeRGBs(3).ToString)
            gintMajorGrade1G = CInt(strArrThemeRGBs(4).ToString)
            gintMajorGrade1B = CInt(strArrThemeRGBs(5).ToString)
            gintMajorGrade2R = CInt(strArrThemeRGBs(6).ToString)
            gintMajorGrade2G = CInt(strArrThemeRGBs(7).ToString)
            gintMajorGrade2B = CInt(strArrThemeRGBs(8).ToString)

            'second load font
            Dim strArrFontRGBs As String()
            strArrFontRGBs = objUtilityThemeSetting.StrThemeFontRGBs.Split(CChar("|"))
            gintFontR = CInt(strArrFontRGBs(0).ToString)
            gintFontG = CInt(strArrFontRGBs(1).ToString)
            gintFontB = CInt(strArrFontRGBs(2).ToString)
        Catch ex As Exception
            Logger.WriteLog("Error in ReadThemeSettingsInGlobalVars : " & ex.Message)
        Finally
            objUtilityThemeSetting = Nothing
        End Try
    End Sub

End Module
