' Turns the theme name on the first line of ThemeSettings.txt, in the application's startup
' folder, into two pipe-separated number strings. The three properties only hold values;
' ReadSettings fills them, so it must run before StrThemeRGBs or StrThemeFontRGBs are read. A
' missing file, a blank first line or an unknown name all give the same default pair, and failures
' are logged through Logger instead of being thrown.
Option Explicit On

Imports System.IO
Imports System.Windows.Forms
Imports Infrastructure

Public Class UtilityThemeSetting
    Private mstrTheme As String
    Private mstrThemeRGBs As String
    Private mstrThemeFontRGBs As String
    Public Property StrThemeRGBs() As String
        Get
            Return mstrThemeRGBs
        End Get
        Set(ByVal Value As String)
            mstrThemeRGBs = Value
        End Set
    End Property

    Public Property StrThemeFontRGBs() As String
        Get
            Return mstrThemeFontRGBs
        End Get
        Set(ByVal Value As String)
            mstrThemeFontRGBs = Value

        End Set
    End Property


    Public Property StrTheme() As String
        Get
            Return mstrTheme
        End Get
        Set(ByVal Value As String)
            mstrTheme = Value
        End Set
    End Property


    Public Sub ReadSettings()
        Dim larrStrings As StackTrace
        Dim lstrline As String
        Dim lstrfilename As String
        Dim llobjFile As StreamReader = Nothing
        larrStrings = New StackTrace()

        Try
            lstrfilename = "ThemeSettings.txt"
            If File.Exists(Application.StartupPath & "\" & lstrfilename) Then
                llobjFile = New StreamReader(Application.StartupPath & "\" & lstrfilename)
                lstrline = llobjFile.ReadLine

                If lstrline IsNot Nothing AndAlso lstrline.Trim.Length > 0 Then
                    ' Keeps the line as read, with its case and spaces; only the comparisons below
                    ' upper-case it, so "grey" matches but " grey" falls to the default.
                    mstrTheme = lstrline
                    If mstrTheme.ToUpper = "GREY" Then
                        mstrThemeRGBs = "143|143|143|91|91|91|72|72|72"
                        mstrThemeFontRGBs = "255|255|255"
                    ElseIf mstrTheme.ToUpper = "GREEN" Then
                        mstrThemeRGBs = "103|142|64|56|92|21|32|59|6"
                        mstrThemeFontRGBs = "255|255|255"
                    ElseIf mstrTheme.ToUpper = "AQUA" Then
                        mstrThemeRGBs = "60|105|159|26|85|156|22|55|94"
                        mstrThemeFontRGBs = "255|255|255"

                    Else
                        mstrThemeRGBs = "221|236|254|223|233|245|87|130|198"
                        mstrThemeFontRGBs = "0|0|0"
                    End If
                Else
                    ' An empty file or a blank first line is logged and gets the default pair.
                    Logger.WriteLog("Error in ReadSettings. File Dose Not Exists." & lstrfilename)
                    mstrThemeRGBs = "221|236|254|223|233|245|87|130|198"
                    mstrThemeFontRGBs = "0|0|0"
                End If
            Else
                ' With no file, StrTheme keeps its earlier value.
                mstrThemeRGBs = "221|236|254|223|233|245|87|130|198"
                mstrThemeFontRGBs = "0|0|0"
            End If
        Catch ex As Exception
            ' Fields set before the failure stay as they were set.
            Logger.WriteLog("Error in Read Settings" + ex.Message)
        Finally
            ' Closes the reader whether or not reading failed.
            If llobjFile IsNot Nothing Then
                llobjFile.Close()
                llobjFile = Nothing
            End If
        End Try
    End Sub

End Class
