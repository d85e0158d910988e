''' <summary>
''' One saved formula as listed to the user; a class, so a listed formula is updated in place in its dictionary.
''' </summary>
Public Class struFormula
    Public intFormulaId As Integer
    Public strFormulaName As String
    Public strFormula As String
    Public strUser As String
    Public strFormulaDesc As String
End Class
