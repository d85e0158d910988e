''' <summary>
''' Looks up variable values by name in a shared hashtable; an unknown name returns Nothing.
''' </summary>
Public Class EvaluationContext
    Private mobjVarValues As Hashtable

    Public Sub New(ByRef pobjVarValues As Hashtable)
        mobjVarValues = pobjVarValues
    End Sub

    Public Function GetVarValue(ByVal pstrVarName As String) As Object
        Return mobjVarValues(pstrVarName)
    End Function

End Class
