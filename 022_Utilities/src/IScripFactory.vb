' Finds this assembly's IScript implementations once, keyed by upper-cased type name, and creates
' instances by case-insensitive name, returning UnknownScrip for unknown names.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports Infrastructure.Interface
Imports Constants

Public Class IScripFactory
    Private Shared IScrip_Types As Dictionary(Of String, Type)

#Region "Infra"
    Shared Sub New()
        LoadTypesICanReturn()
    End Sub

    Private Shared Sub LoadTypesICanReturn()

        IScrip_Types = New Dictionary(Of String, Type)

        For Each typ As Type In [Assembly].GetExecutingAssembly.GetTypes()
            If typ.GetInterface(GetType(IScript).ToString) IsNot Nothing Then
                ' Two IScript types sharing a simple name, even in different namespaces, make Add
                ' throw during type initialization.
                IScrip_Types.Add(typ.Name.ToUpper, typ)
            End If
        Next

    End Sub

    Public Shared Function CreateInstance(ByVal pstrClassType As String) As IScript
        Dim SType As Type = IScripFactory.GetTypeToCreate(pstrClassType.ToUpper)
        If (SType Is Nothing) Then
            Return New UnknownScrip
        Else
            ' True allows a non-public parameterless constructor.
            Return TryCast(Activator.CreateInstance(SType, True), IScript)
        End If
    End Function

    Private Shared Function GetTypeToCreate(ByVal pstrClassType As String) As Type
        If IScrip_Types.ContainsKey(pstrClassType) Then
            Return IScrip_Types.Item(pstrClassType)
        End If
        Return Nothing
    End Function

#End Region

End Class
