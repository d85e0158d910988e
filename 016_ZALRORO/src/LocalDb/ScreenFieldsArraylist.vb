' Holds screen field entries in an ArrayList and finds a field's position by its display name,
' comparing trimmed upper-case text.
Namespace LocalDb
Public Class ScreenFieldsArraylist
    Inherits ArrayList


    Public Overloads Sub Add(ByVal lobjObject As Object)
        MyBase.Add(lobjObject)
    End Sub
    Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer

        Dim Lint_counter As Integer
        For Lint_counter = 0 To Count() - 1
            If CType(Me.Item(Lint_counter), Screen.ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then
                Return CType(Me.Item(Lint_counter), Screen.ScreenField).Position
            End If
        Next
        ' Zero is returned when no display name matches. With duplicate names, the first match in
        ' list order wins. Every item must be a Screen.ScreenField, or the cast throws.
        Return 0

    End Function
End Class
End Namespace
