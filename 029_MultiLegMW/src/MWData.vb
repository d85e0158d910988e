Imports MultiLegMW.Constant

''' <summary>
''' One cell of the market watch: its text, its kind, its change state and whether it shows the
''' alert colour.
''' </summary>
Public Class MWData
    Public Value As String
    Public Type As GridConstants.DataType
    Public Property State As GridConstants.CellState
    Public PromptAlert As Boolean

    Public Sub New(ByVal pstrValue As String, ByVal penmType As GridConstants.DataType)
        Value = pstrValue
        Type = penmType
    End Sub
End Class
