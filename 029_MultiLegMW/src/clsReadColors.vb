' Turns one line of the colour file into a name-to-value table once, in the constructor. Each
' property then looks up its own name in that table on every read and falls back to a fixed colour
' or font when the name is missing. Each border property falls back through its matching fill
' property, so a line that names neither gets the fill's default. Only the raw texts are kept, so
' every read parses its value again.
Imports System.Drawing

''' <summary>
''' The market watch colours of one line of the user's colour file, as the settings screen writes
''' it: "~" records of "|" fields, one record of colour names (CellDownFontColor ... GridBGColor,
''' GridFont, MWTickStyle) and the next of their values, each colour an ARGB number and the font
''' "family,size,style,unit". A border colour the file does not name is its fill colour.
''' </summary>
Public Class clsReadColors
    ''' <summary>
    ''' Maps each name to its raw text as found in the file. Lookups ignore case, and a name given
    ''' twice keeps its later value.
    ''' </summary>
    Private ReadOnly mobjValues As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal pstrLine As String)
        Dim lstrRecords() As String = pstrLine.Split("~"c)
        ' The loop stops one short of the end so that a names record always has a following record
        ' to take values from. A line without "~" yields one record and so leaves the table empty.
        For lintRecord As Integer = 0 To lstrRecords.Length - 2
            Dim lstrNames() As String = lstrRecords(lintRecord).Split("|"c)
            ' The names record is found by an exact, case-sensitive GridFont field. Only the first
            ' such record is used, and a line without one leaves the table empty, so every
            ' property returns its default.
            If Array.IndexOf(lstrNames, "GridFont") >= 0 Then
                Dim lstrValues() As String = lstrRecords(lintRecord + 1).Split("|"c)
                ' Names and values pair by position up to the shorter record. With 5 names and 3
                ' values, the last two names get no entry and read as their defaults.
                For lintField As Integer = 0 To Math.Min(lstrNames.Length, lstrValues.Length) - 1
                    ' A blank name field, as two "|" in a row leave, gets no entry.
                    If lstrNames(lintField) <> "" Then mobjValues(lstrNames(lintField)) = lstrValues(lintField)
                Next
                Exit For
            End If
        Next
    End Sub

    Private Function ReadColor(ByVal pstrName As String, ByVal pobjDefault As Color) As Color
        Dim lintArgb As Integer
        ' The value must be a signed decimal Integer; for example, -65536 is 0xFFFF0000, opaque
        ' red. A hex or blank text falls back to the default.
        If mobjValues.ContainsKey(pstrName) AndAlso Integer.TryParse(mobjValues(pstrName), lintArgb) Then Return Color.FromArgb(lintArgb)
        Return pobjDefault
    End Function

    Public ReadOnly Property CellDownFontColor As Color
        Get
            Return ReadColor("CellDownFontColor", Color.Red)
        End Get
    End Property
    Public ReadOnly Property CellDownFillFGColor As Color
        Get
            Return ReadColor("CellDownFillFGColor", Color.White)
        End Get
    End Property
    Public ReadOnly Property CellDownFillBGColor As Color
        Get
            Return ReadColor("CellDownFillBGColor", Color.Red)
        End Get
    End Property
    Public ReadOnly Property CellDownBorderFGColor As Color
        Get
            ' When the file names no border colour, this returns CellDownFillFGColor, which may
            ' itself be its own default White.
            Return ReadColor("CellDownBorderFGColor", CellDownFillFGColor)
        End Get
    End Property
    Public ReadOnly Property CellDownBorderBGColor As Color
        Get
            Return ReadColor("CellDownBorderBGColor", CellDownFillBGColor)
        End Get
    End Property
    Public ReadOnly Property CellNoChangeFontColor As Color
        Get
            Return ReadColor("CellNoChangeFontColor", Color.Black)
        End Get
    End Property
    Public ReadOnly Property CellNochangeFillFGColor As Color
        Get
            Return ReadColor("CellNochangeFillFGColor", Color.White)
        End Get
    End Property
    Public ReadOnly Property CellNochangeFillBGColor As Color
        Get
            Return ReadColor("CellNochangeFillBGColor", Color.White)
        End Get
    End Property
    Public ReadOnly Property CellNochangeBorderFGColor As Color
        Get
            Return ReadColor("CellNochangeBorderFGColor", CellNochangeFillFGColor)
        End Get
    End Property
    Public ReadOnly Property CellNochangeBorderBGColor As Color
        Get
            Return ReadColor("CellNochangeBorderBGColor", CellNochangeFillBGColor)
        End Get
    End Property
    Public ReadOnly Property CellUpFontColor As Color
        Get
            Return ReadColor("CellUpFontColor", Color.Blue)
        End Get
    End Property
    Public ReadOnly Property CellUpFillFGColor As Color
        Get
            Return ReadColor("CellUpFillFGColor", Color.White)
        End Get
    End Property
    Public ReadOnly Property CellUpFillBGColor As Color
        Get
            Return ReadColor("CellUpFillBGColor", Color.Blue)
        End Get
    End Property
    Public ReadOnly Property CellUpBorderFGColor As Color
        Get
            Return ReadColor("CellUpBorderFGColor", CellUpFillFGColor)
        End Get
    End Property
    Public ReadOnly Property CellUpBorderBGColor As Color
        Get
            Return ReadColor("CellUpBorderBGColor", CellUpFillBGColor)
        End Get
    End Property
    Public ReadOnly Property ScripAlertBGColor As Color
        Get
            Return ReadColor("ScripAlertBGColor", Color.Yellow)
        End Get
    End Property
    Public ReadOnly Property CellSelectColor As Color
        Get
            ' Reads the field named CellSelectBGColor, not the property's own name.
            Return ReadColor("CellSelectBGColor", Color.Black)
        End Get
    End Property
    Public ReadOnly Property RowSelectBGColor As Color
        Get
            Return ReadColor("RowSelectBGColor", Color.Navy)
        End Get
    End Property
    Public ReadOnly Property GridLinesColor As Color
        Get
            ' Reads the field named GridLines, not the property's own name.
            Return ReadColor("GridLines", Color.LightGray)
        End Get
    End Property
    Public ReadOnly Property GridFGColor As Color
        Get
            Return ReadColor("GridFGColor", Color.Black)
        End Get
    End Property
    Public ReadOnly Property GridBGColor As Color
        Get
            Return ReadColor("GridBGColor", Color.White)
        End Get
    End Property

    ''' <summary>"Verdana,12,0,0": family, size, style and unit; a blank or broken value gives Verdana 12 pixels.</summary>
    Public ReadOnly Property GridFont As Font
        Get
            ' A missing entry splits into one empty part, so indexing part 1 throws and the catch
            ' returns the fallback font.
            Dim lstrFont() As String = If(mobjValues.ContainsKey("GridFont"), mobjValues("GridFont"), "").Split(","c)
            Try
                ' The fourth field, the unit, is not read, so the size is always in pixels. The
                ' style number converts straight to FontStyle flags; for example, 3 is Bold plus
                ' Italic. Each read makes a new Font that the caller then owns.
                Return New Font(lstrFont(0), CSng(lstrFont(1)), CType(CInt(lstrFont(2)), FontStyle), GraphicsUnit.Pixel)
            Catch ex As Exception
                Return New Font("Verdana", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            End Try
        End Get
    End Property
End Class
