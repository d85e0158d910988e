' Loads the colour theme into module-wide RGB integers and paints a window's menu bar through
' Win32 menu and GDI calls. The file also carries the generated resource accessor for the GUI
' assembly. ReadColorSettingsInGlobalVars must run before any code reads the gint fields, which
' otherwise stay at 0. MenuColor.SetMenuColour takes a colour value, reuses or creates a solid
' brush for it, hands the brush to the window's menu through MENUINFO and then redraws the bar.
' Failures in the native calls are appended to a text file beside the executable rather than
' raised to the caller.
Option Explicit On


Imports Utilities


''' <summary>
''' Process-wide colour components, one R, G, B triple per theme role, shared by every form that
''' reads them.
''' </summary>
Module GUImodMDI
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

    ''' <summary>
    ''' Splits two pipe-separated strings from UtilityThemeSetting. The theme string needs at least
    ''' nine numeric fields in the order minor R,G,B, first grade R,G,B, second grade R,G,B, and the
    ''' font string needs at least three; extra fields are ignored. For example
    ''' "10|20|30|40|50|60|70|80|90" gives minor 10,20,30 and second grade 70,80,90.
    ''' </summary>
    Public Sub ReadColorSettingsInGlobalVars()
        Dim lobjThemeSetting As UtilityThemeSetting
        lobjThemeSetting = New UtilityThemeSetting
        Try
            lobjThemeSetting.ReadSettings()
            Dim strRGBs() As String = lobjThemeSetting.StrThemeRGBs.Split("|")
            gintMinorR = CInt(strRGBs(0).ToString)
            gintMinorG = CInt(strRGBs(1).ToString)
            gintMinorB = CInt(strRGBs(2).ToString)
            gintMajorGrade1R = CInt(strRGBs(3).ToString)
            gintMajorGrade1G = CInt(strRGBs(4).ToString)
            gintMajorGrade1B = CInt(strRGBs(5).ToString)
            gintMajorGrade2R = CInt(strRGBs(6).ToString)
            gintMajorGrade2G = CInt(strRGBs(7).ToString)
            gintMajorGrade2B = CInt(strRGBs(8).ToString)
            Dim strFontRGB() As String
            strFontRGB = lobjThemeSetting.StrThemeFontRGBs.Split("|")
            gintFontR = CInt(strFontRGB(0).ToString)
            gintFontG = CInt(strFontRGB(1).ToString)
            gintFontB = CInt(strFontRGB(2).ToString)
        Catch lobjExcep As Exception
            ' A missing or non-numeric field stops the assignments at that point: fields already
            ' written keep their new values, the rest keep their previous ones, and only this log
            ' line records it.
            Infrastructure.Logger.WriteLog("Error in ReadThemeSettingsInGlobalVars : " + lobjExcep.Message)
        Finally
            lobjThemeSetting = Nothing
        End Try
    End Sub

End Module

''' <summary>
''' Holds the native declarations and the brush cache used to colour a form's menu bar.
''' </summary>
Public Class MenuColor
    Private Const MIM_BACKGROUND As Integer = &H2
    ''' <summary>
    ''' ORed into fMask so that the background brush also reaches the drop-down menus.
    ''' </summary>
    Private Const MIM_APPLYTOSUBMENUS As Integer = &H80000000

    Private Declare Function DrawMenuBar Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function GetMenu Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function SetMenuInfo Lib "user32" (ByVal hmenu As Integer, ByRef mi As MENUINFO) As Integer
    Private Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer
    ' One brush per colour, kept for the life of the process and shared by all menus.
    Private Shared ReadOnly mobjBrushes As New System.Collections.Generic.Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Mirrors the native MENUINFO layout field for field; cbSize must carry its byte size, and
    ''' SetMenuInfo reads only the members named in fMask.
    ''' </summary>
    Private Structure MENUINFO
        Dim cbSize As Integer
        Dim fMask As Integer
        Dim dwStyle As Integer
        Dim cyMax As Integer
        Dim hbrBack As Integer
        Dim dwContextHelpID As Integer
        Dim dwMenuData As Integer
    End Structure

    ''' <summary>
    ''' dwColour goes straight to CreateSolidBrush, so it is a GDI COLORREF (0x00BBGGRR), and it
    ''' doubles as the cache key: two calls with the same colour share one brush.
    ''' </summary>
    Public Shared Sub SetMenuColour(ByVal hwndfrm As Integer, _
      ByVal dwColour As Integer, _
      ByVal bIncludeSubmenus As Boolean)
        Dim mi As MENUINFO
        Dim hMenu As Integer
        Dim hBrush As Integer
        Dim submenu As Integer
        Dim dwFlags As Integer
        hBrush = dwColour
        dwFlags = MIM_BACKGROUND
        If bIncludeSubmenus Then
            dwFlags = dwFlags Or MIM_APPLYTOSUBMENUS
        End If
        mi = New MENUINFO
        ' Len of a structure returns its size, here seven Integers or 28 bytes, which SetMenuInfo
        ' expects in cbSize.
        mi.cbSize = Len(mi)
        mi.fMask = dwFlags
        Try
            ' On a hit, TryGetValue writes the cached handle into mi.hbrBack. On a miss a new
            ' brush is made, and only a non-zero handle is cached, so a failed creation is tried
            ' again on the next call.
            If Not mobjBrushes.TryGetValue(hBrush, mi.hbrBack) Then
                mi.hbrBack = CreateSolidBrush(hBrush)
                If mi.hbrBack <> 0 Then mobjBrushes(hBrush) = mi.hbrBack
            End If

        Catch ex As Exception
            LogErrorInApi(ex.Message)
        End Try
        Try
            ' GetMenu resolves the form's menu bar from its window handle, and the MENUINFO then
            ' sets that menu's background brush.
            hMenu = SetMenuInfo(GetMenu(hwndfrm), mi)
        Catch ex As Exception
            LogErrorInApi(ex.Message)
        End Try
        Try
            ' Redraws the menu bar so that the new background shows at once.
            submenu = DrawMenuBar(hwndfrm)

        Catch ex As Exception
            LogErrorInApi(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Appends a separator line and the message to ApiError.txt in the startup folder. It returns
    ''' False instead of throwing when the file cannot be opened or written, and the Finally flushes
    ''' and closes the writer either way.
    ''' </summary>
    Private Shared Function LogErrorInApi(ByVal pstrError As String) As Boolean
        Dim lobjSW As System.IO.StreamWriter = Nothing
        Try
            lobjSW = New System.IO.StreamWriter(Application.StartupPath & "\ApiError.txt", True)

            lobjSW.WriteLine("**************************************************************************")
            lobjSW.WriteLine(pstrError)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If lobjSW IsNot Nothing Then
                lobjSW.Flush()
                lobjSW.Close()
            End If
        End Try

    End Function

End Class

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Created on first use by ResourceManager and reused afterwards.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' Nothing means lookups use the current thread's UI culture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name must match the embedded resources of this assembly, or later
                    ' GetObject calls fail.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo_800() As System.Drawing.Bitmap
            Get
                ' GetObject returns Nothing for an unknown name, so callers can receive Nothing
                ' instead of a bitmap.
                Dim obj As Object = ResourceManager.GetObject("logo_800", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
