' Stores screen field objects in an ArrayList and finds a field's position by display name,
' comparing trimmed, upper-cased names.
Imports System.Collections
Namespace LocalDb
Public Class ScreenFieldsArraylist
    Inherits ArrayList

    Public Shadows Sub Add(ByVal lobjObject As Object)
        MyBase.Add(lobjObject)
    End Sub

    Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer
        Dim lintCount As Integer

        For lintCount = 0 To Me.Count - 1
            ' Every stored item must convert to Screen.ScreenField, and the first matching name
            ' wins.
            If CType(Me.Item(lintCount), Screen.ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then
                Return CType(Me.Item(lintCount), Screen.ScreenField).Position
            End If
        Next
        ' Zero means no field matched.
        Return 0
    End Function

End Class
End Namespace
