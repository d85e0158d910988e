''' <summary>
''' One saved formula as listed to the user.
''' </summary>
Public Structure struFormula
    Public intFormulaId As Integer
    Public strFormulaName As String
    Public strFormula As String
    Public strUser As String
    Public strFormulaDesc As String
End Structure
