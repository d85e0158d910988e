''' <summary>
''' Carries one formula record's fields as plain auto-properties, with no validation or behaviour of
''' its own.
''' </summary>
Public Class FormulaData
    Public Property Id() As Integer
    Public Property BackOfficeId() As String
    Public Property FormulaName() As String
    Public Property Formula() As String
    Public Property NoOfLegs() As Integer
    Public Property CreatedBy() As Integer
    Public Property RowState() As Integer
End Class
