''' <summary>
''' Lets callers read a form's value by name, returned as an untyped Object.
''' </summary>
Public Interface IBaseForm
    Function GetValue(ByVal pstrName As String) As Object
End Interface
