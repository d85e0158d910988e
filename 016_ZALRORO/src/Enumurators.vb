''' <summary>
''' Two 1-based field index sets for positional record access, where each SIZE equals its highest
''' index.
''' </summary>
Friend Enum FormulaMaster
    ID = 1
    BackOfficeId
    FormulaName
    Formula
    NoOfLegs
    CreatedBy
    CreatedAt
    RowState
    SIZE = 8
End Enum

Friend Enum EditFormulaMaster
    Id = 1
    BackOfficeId
    FormulaName
    Formula
    NoOfLegs
    LastUpdatedBy
    RowState
    SIZE = 7
End Enum
