''' <summary>
''' Indexes formula save fields; size equals the count of members before it.
''' </summary>
Friend Enum SaveParameters
    BackOfficeId
    FormulaName
    Formula
    NoOfLegs
    Rowstate
    FormulaId
    FormulaDesc
    size
End Enum
