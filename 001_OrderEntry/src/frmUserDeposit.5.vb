' Builds a list of four-value deposit-level rows for one category from the rows held in
' mobjDepositLevelDetails, appending them to the caller's ArrayList. The deposit level decides
' which of the four columns are copied; the other columns are set to zero. Each result is turned
' into a pipe-joined key, which drops duplicates and excludes six fixed combinations.
Imports System
Imports GUI


Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    Public Sub GetDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, _
                                                                        ByRef pobjDepositLevelDetails As ArrayList)
        Dim lobjDepositLevelDuplicateCheck As New Hashtable
        Dim lintDepositLevelValues() As Integer
        Dim lintValidationArray() As Integer
        ReDim lintDepositLevelValues(3)
        ReDim lintValidationArray(3)
        ' Column 0 is always kept. Levels 2 and 7 keep columns 0–1, level 3 keeps 0–2, level 4
        ' keeps all four, level 5 keeps 0 and 2, level 6 keeps 0, 2 and 3, and any other level
        ' keeps only column 0.
        lintValidationArray(0) = 1
        If pintDepositLevel = 2 Or pintDepositLevel = 3 Or pintDepositLevel = 4 _
            Or pintDepositLevel = 7 Then
            lintValidationArray(1) = 1
        End If
        If pintDepositLevel = 3 Or pintDepositLevel = 4 Or pintDepositLevel = 5 _
            Or pintDepositLevel = 6 Then
            lintValidationArray(2) = 1
        End If
        If pintDepositLevel = 4 Or pintDepositLevel = 6 Then
            lintValidationArray(3) = 1
        End If
        For Each larrDepositLevelDetails() As Integer In mobjDepositLevelDetails
            If larrDepositLevelDetails(0) = pintCategory Then
                Dim lintCount As Integer = 0
                Dim lstrKey As String = ""
                For lintCount = 0 To larrDepositLevelDetails.Length - 1
                    ' Neither skip test depends on lintCount, so it fires on the first pass and
                    ' leaves lstrKey empty. The empty-key test below then drops the row.
                    If (pintDepositLevel = 6 _
                        Or pintDepositLevel = 4) _
                        And larrDepositLevelDetails(2) > 4 Then
                        Exit For
                    End If
                    If pintDepositLevel = 7 _
                        AndAlso (larrDepositLevelDetails(1) = Constants.General.EX_ZALVITRO_VALUE OrElse larrDepositLevelDetails(1) = Constants.General.EX_NSE_VALUE) _
                        AndAlso larrDepositLevelDetails(2) = Constants.General.MKT_COMMODITIES_VALUE Then
                        Exit For
                    End If
                    If lintValidationArray(lintCount) = 1 Then
                        lintDepositLevelValues(lintCount) = larrDepositLevelDetails(lintCount)
                    Else
                        lintDepositLevelValues(lintCount) = 0 'Default Value
                    End If
                    ' For example, level 5 with row {2,1,3,4} gives {2,0,3,0} and the key
                    ' "2|0|3|0|".
                    lstrKey = lstrKey & lintDepositLevelValues(lintCount) & "|"
                Next
                If lobjDepositLevelDuplicateCheck.Item(lstrKey) Is Nothing Then
                    If lstrKey <> "" AndAlso lstrKey <> "2|1|3|0|" AndAlso lstrKey <> "2|1|3|1|" _
                        AndAlso lstrKey <> "2|1|3|2|" AndAlso lstrKey <> "2|2|3|0|" _
                        AndAlso lstrKey <> "2|2|3|1|" AndAlso lstrKey <> "2|2|3|2|" Then
                        lobjDepositLevelDuplicateCheck.Add(lstrKey, lstrKey)
                        pobjDepositLevelDetails.Add(lintDepositLevelValues)
                        ' The list stores the array reference, so a fresh array is needed here or
                        ' the next row would overwrite the stored one.
                        ReDim lintDepositLevelValues(3)
                    End If
                End If
            End If
        Next
    End Sub
End Class
