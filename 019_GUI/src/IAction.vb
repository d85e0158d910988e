''' <summary>
''' Contract for an action that carries a numeric id, a name and a function name.
''' </summary>
Public Interface IAction
  Property ActionId() As Long
  Property Name() As String
  Property FunctionName() As String
End Interface
