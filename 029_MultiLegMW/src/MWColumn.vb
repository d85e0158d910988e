Imports MultiLegMW.Constant

''' <summary>
''' One column of the market watch: its name, place, width, kind, leg and sort state.
''' </summary>
Public Class MWColumn
    Public Name As String
    Public Position As Integer
    Public PositionInMessage As Integer
    Public Type As GridConstants.DataType
    Public Width As Long
    Public MinWidth As Long
    Public StartingPosition As Long
    Public LegID As Integer
    Public Exchange As Integer
    Public Alignment As GridConstants.TextAlignment
    Public SortDirection As GridConstants.SortDirection
    ''' <summary>The watch's field id, the screen field it shows, its formula and its sort rank.</summary>
    Public ID As Integer
    Public FieldID As Integer
    Public FormulaText As String = ""
    Public SortSequence As Integer

    ''' <summary>
    ''' Sets the kind from the server's text, a name or number of GridConstants.DataType.
    ''' </summary>
    Public Sub SetType(ByVal pstrType As String)
        Type = CType([Enum].Parse(GetType(GridConstants.DataType), pstrType.Trim, True), GridConstants.DataType)
    End Sub
End Class
