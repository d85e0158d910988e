Option Explicit On
Imports System.Text
''' <summary>
''' Shared validators for typed-in values. They return a status string rather than throwing.
''' ValidateNumber and ValidateString return "True" on success, ValidatePrice and ValidateVolume
''' return "Success", and any other text is the message to show.
''' </summary>
<Serializable()> Public Class UtilityValidateChar

    ''' <summary>
    ''' Checks run in a fixed order (blank, numeric, range, decimals, length, sign) and the first
    ''' failure is returned. Blank optional input skips the numeric, range, decimal and sign checks.
    ''' </summary>
    Public Shared Function ValidateNumber(ByVal pblnMandatory As Boolean, ByVal pstrStringToCheck As String, ByVal pdblMinimumValue As Double, ByVal pdblMaximumValue As Double, Optional ByVal pintCheckSign As Integer = 0, Optional ByVal pintInputStringLength As Integer = 0, Optional ByVal pstrInputLengthType As String = "", Optional ByVal pintLengthAfterDecimal As Integer = 0) As String
        If pblnMandatory = True Then
            If Trim(pstrStringToCheck).Length = 0 Then
                Return "Please Enter A Value"
            End If
        End If

        If pstrStringToCheck.Trim().Length > 0 Then
            If IsNumeric(pstrStringToCheck) = False Then
                Return String.Concat("", pstrStringToCheck, " is not a numeric value")
            ElseIf CDec(pstrStringToCheck) < pdblMinimumValue Then
                Return "Input Value Should Be GreaterThan Or EqualTo " + CStr(pdblMinimumValue)
            ElseIf CDec(pstrStringToCheck) > pdblMaximumValue Then
                Return "Input Value  Should be LesserThan Or EqualTo " + CStr(pdblMaximumValue)
            ElseIf pintLengthAfterDecimal <> 0 Then
                ' InStr is 1-based, so its result is the 0-based index of the first character
                ' after the point. For "12.345" it gives 3, and Substring(3) is "345", three
                ' decimals. Trailing zeros count here, unlike in ValidatePrice.
                If InStr(pstrStringToCheck, ".") > 0 AndAlso pstrStringToCheck.Substring(InStr(pstrStringToCheck, ".")).Length > pintLengthAfterDecimal Then
                    Return pstrStringToCheck + " Number after decimal does not match"
                End If
            End If
        End If

        ' The length rule applies only when both a length and an operator are given, and it uses
        ' the untrimmed length. "<" with 5 accepts at most 4 characters.
        If pintInputStringLength <> 0 Then
            If pstrInputLengthType.Trim() <> "" Then

                Select Case pstrInputLengthType.Trim()
                    Case "<"
                        If pstrStringToCheck.Length >= pintInputStringLength Then
                            Return pstrStringToCheck + " Input Data length is greater than given length"
                        End If
                    Case "<="
                        If pstrStringToCheck.Length > pintInputStringLength Then
                            Return pstrStringToCheck + " Input Data length is greater than given length"
                        End If
                    Case ">"
                        If pstrStringToCheck.Length <= pintInputStringLength Then
                            Return pstrStringToCheck + " Input Data length is less than given length"
                        End If
                    Case ">="
                        If pstrStringToCheck.Length < pintInputStringLength Then
                            Return pstrStringToCheck + " Input Data length is less than given length"
                        End If
                    Case "="
                        If pstrStringToCheck.Length <> pintInputStringLength Then
                            Return pstrStringToCheck + " Input Data length does not match with given length"
                        End If
                    ' An unknown operator fails the check rather than being ignored.
                    Case Else
                        Return pstrStringToCheck + " Please pass exact information for Validation"
                End Select

            End If
        End If

        ' Codes 1 to 4 select the sign rule. Any other non-zero code fails.
        If pintCheckSign <> 0 AndAlso pstrStringToCheck.Trim().Length > 0 Then
            Select Case pintCheckSign
                Case 1 ' Negative including 0
                    If CType(pstrStringToCheck, Decimal) > 0 Then
                        Return " Must be less than or equal to Zero"
                    End If

                Case 2 ' Negative
                    If CType(pstrStringToCheck, Decimal) >= 0 Then
                        Return "  Must be less than Zero"
                    End If

                Case 3 ' Positive including 0
                    If CType(pstrStringToCheck, Decimal) < 0 Then
                        Return " Must be greater than or equal to Zero"
                    End If
                Case 4 ' Positive
                    If CType(pstrStringToCheck, Decimal) <= 0 Then
                        Return " Must be greater than Zero"
                    End If
                Case Else
                    Return pstrStringToCheck + " please pass exact information with pintCheckSign parameter"
            End Select
        End If
        Return "True"

    End Function

    Public Shared Function ValidateString(ByVal pblnMandatory As Boolean, ByVal pstrStringToCheck As String, ByVal pintMinimumLengthToAllow As Integer, ByVal pintMaximumLengthToAllow As Integer, Optional ByVal pintInputStringLength As Integer = 0, Optional ByVal pstrInputLengthType As String = "", Optional ByVal pintAllowSpecialCharacter As Integer = 0) As String

        Dim lintLength As Integer


        If pblnMandatory = True Then
            If Trim(pstrStringToCheck).Length = 0 Then
                Return "Please Enter A Value"
            End If
        End If

        lintLength = pstrStringToCheck.Trim().Length
        If pstrStringToCheck.Trim().Length > 0 Then
            If lintLength < pintMinimumLengthToAllow Then
                Return "Minimium Length Of Input Allowed Is " + CStr(pintMinimumLengthToAllow)
            ElseIf lintLength > pintMaximumLengthToAllow Then
                Return "Maximum Length Of InputString Allowed Is " + CStr(pintMaximumLengthToAllow)
            End If
        End If

        ' Blank input (after trimming) skips the operator rule. Unlike ValidateNumber, a given
        ' length of 0 still applies here, and the operator compares the untrimmed length.
        If lintLength <> 0 Then
            ' check is there input Length, inputLengthType
            If pstrInputLengthType.Trim() <> "" Then
                Select Case pstrInputLengthType.Trim()
                    Case "="
                        If pstrStringToCheck.Length <> pintInputStringLength Then
                            Return "Input String Length Doesn't Matches With The Given length"
                        End If
                    Case "<"
                        If pstrStringToCheck.Length >= pintInputStringLength Then
                            Return "Input Data length is greater than given length"
                        End If
                    Case "<="
                        If pstrStringToCheck.Length > pintInputStringLength Then
                            Return "Input String Exceeds Maximum Length Allowed"
                        End If
                    Case ">"
                        If pstrStringToCheck.Length <= pintInputStringLength Then
                            Return "Input Data length is less than given length"
                        End If

                    Case ">="
                        If pstrStringToCheck.Length < pintInputStringLength Then
                            Return "Length Of Input String Is Lesser Than Minimum Length"

                        End If
                    Case Else
                        Return "Please Pass Exact Information For Validation"

                End Select


            End If
        End If

        ' Code 1 requires at least one listed special character and code 2 forbids all of them.
        ' Other non-zero codes fail.
        If pintAllowSpecialCharacter <> 0 Then
            ' Check The InputString Has Special Characters
            Select Case pintAllowSpecialCharacter
                Case 1 ' Special Character Required
                    If ValidateSpecialCharacters(pstrStringToCheck, 1) = False Then
                        Return " No Special  Characters Exists In  " + pstrStringToCheck
                    End If
                Case 2 ' Special Character Not Allowed
                    If ValidateSpecialCharacters(pstrStringToCheck, 2) = False Then
                        Return " Special  Characters Exists In  " + pstrStringToCheck
                    End If
                Case Else
                    Return pstrStringToCheck + " please pass exact information for Validation"
            End Select
        End If
        Return "True"

    End Function

    ''' <summary>
    ''' Type 1 returns True if any listed character occurs. Type 2 returns True if none does. Any
    ''' other type returns False. Point, comma, space and backslash are not in the list.
    ''' </summary>
    Public Shared Function ValidateSpecialCharacters(ByVal pstrStringToCheck As String, ByVal lintSpecialCharacterType As Integer) As Boolean
        Dim larrSpecialCharacters() As String = {"!", "@", "#", "$", "%", "^", "&", "*", "~", "'", "/", "(", ")", "|", "=", "-", "+", "<", ">", "?", "_"}
        Dim lintLoopCounter As Integer = 0
        Dim lintCounter As Integer = 0
        Dim lblnFlag As Boolean = False
        Select Case lintSpecialCharacterType
            Case 1 ' True when a special character exists
                While (lintLoopCounter < larrSpecialCharacters.Length())
                    If InStr(pstrStringToCheck, larrSpecialCharacters(lintCounter)) > 0 Then
                        Return True
                    End If
                    lintCounter = lintCounter + 1
                    lintLoopCounter = lintLoopCounter + 1
                End While
                lblnFlag = False
            Case 2 ' True when no special character exists
                While (lintLoopCounter < larrSpecialCharacters.Length())
                    ' The InStr position converts to Boolean, so any non-zero position means the
                    ' character was found.
                    If InStr(pstrStringToCheck, larrSpecialCharacters(lintCounter)) Then
                        Return False
                    End If
                    lintCounter = lintCounter + 1
                    lintLoopCounter = lintLoopCounter + 1
                End While
                lblnFlag = True
        End Select
        Return lblnFlag
    End Function
    'validate price ,quantity,trigger price

    Public Shared Function ValidatePrice(ByVal pstrValue As String, ByVal pdblMaxValue As Double, ByVal pdblMinValue As Double, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
        'Why using the extra "ValidationStat" variable here? Initially this method was return statements but was later found that the method required additional validations that were encapsulated into other methods.
        Dim lintCounter As Integer
        Dim lstrTempString As String
        Dim lstrAmount As String
        Dim lstrDecimalPart As String
        ' Each stage runs only while this is still "Success", so the first failure is the one
        ' returned. Blank input passes when pblnNullable is True. The maximum parameter comes
        ' before the minimum.
        Dim ValidationStat As String = "Success"
        pstrValue = pstrValue.Trim
        If pstrValue.Length = 0 Then
            If Not pblnNullable Then
                ValidationStat = "Price cannot be blank."
            End If
        End If

        If ValidationStat.Trim.ToUpper = "Success".Trim.ToUpper AndAlso pstrValue.Trim.Length > 0 Then 'ValidationStat = "Success" means that the earlier parts of this "if block" were successful
            If IsNumeric(pstrValue) = False Then
                ValidationStat = "Please enter a valid numeric value."
            ElseIf pstrValue.IndexOf(".") >= 0 Then 'check for the number of decimals.
                lstrDecimalPart = pstrValue.Substring(pstrValue.IndexOf(".") + 1) 'get the part after the decimal seperator
                ' Trailing zeros are dropped before counting, so "10.500" passes with one allowed
                ' decimal. For "500" the loop cuts to "50" and then "5", stopping at the first
                ' non-zero digit from the right.
                lstrTempString = lstrDecimalPart
                'remove the trailing zeros
                For lintCounter = (lstrDecimalPart.Trim.Length - 1) To 0 Step -1
                    If lstrDecimalPart.Substring(lintCounter, 1) = "0" Then
                        lstrTempString = lstrTempString.Substring(0, lintCounter)
                    Else
                        Exit For
                    End If
                Next
                If lstrTempString.Length > pintNumberOfDecimals Then
                    ValidationStat = "Number of maximum decimal digits cannot exceed " + CStr(pintNumberOfDecimals)
                End If
            End If
        End If
        If ValidationStat.Trim.ToUpper = "Success".Trim.ToUpper AndAlso pstrValue.Trim.Length > 0 Then
            lstrAmount = CStr(Convert.ToDouble(pstrValue))
            ' Both bounds are inclusive.
            If CDbl(lstrAmount) < pdblMinValue OrElse CDbl(lstrAmount) > pdblMaxValue Then
                ValidationStat = "Must be less than " + CStr(pdblMaxValue) + " and greater than " + CStr(pdblMinValue)
            End If
        End If
        Return ValidationStat
    End Function

    'validating volume
    Public Shared Function ValidateVolume(ByVal pstrValue As String, ByVal plngMaxValue As Long, ByVal plngMinValue As Long, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
        Dim llngQuantity As Long
        Dim ValidationStat As String = "Success"

        pstrValue = pstrValue.Trim
        If pstrValue.Length = 0 Then
            If Not pblnNullable Then
                ValidationStat = "Quantity Cannot be blank."
            End If
        End If
        If ValidationStat.Trim.ToUpper = "Success".Trim.ToUpper AndAlso pstrValue.Trim.Length > 0 Then 'ValidationStat = "Success" means that the earlier parts of this "if block" were successful
            If IsNumeric(pstrValue) = False Then
                ValidationStat = "Please enter a valid numeric value."
            ElseIf pstrValue.IndexOf(".") >= 0 Then
                ' Any point fails, even in "10.0", so quantities must be whole numbers.
                ValidationStat = "Cannot have Decimal Digits."
            End If
        End If
        If ValidationStat.Trim.ToUpper = "Success".Trim.ToUpper And pstrValue.Trim.Length > 0 Then
            ' IsNumeric also passes thousands separators and values past the range of Long, which
            ' are no quantity to send. Both bounds are inclusive.
            If Not Long.TryParse(pstrValue, llngQuantity) Then
                ValidationStat = "Please enter a valid numeric value."
            ElseIf llngQuantity < plngMinValue OrElse llngQuantity > plngMaxValue Then
                ValidationStat = "Qty Should be greater than or equal " + CStr(plngMinValue)
            End If
        End If
        Return ValidationStat

    End Function

    ''' <summary>
    ''' Moves the decimal point plngShiftBy places within the text, right for positive values and
    ''' left for negative ones, so no floating-point rounding occurs. Nothing, or a shift of 0,
    ''' returns "".
    ''' </summary>
    Public Shared Function ShiftDecimalInText(ByVal pstrNumberInText As String, ByVal plngShiftBy As Long) As String
        'when a number like 6504 is trimmed off its -2 decimal places (xxxx + -(sign)(chars) = shift by -2 characters), then the output if the number is 65.04
        'when a number like 6504 is trimmed off its 2 decimal places(xxxx + (sign)(chars) = shift by 2 characters), then the output if the number is 650400

        Dim lintCounter2, lintCounter4, lintCounter3, lintCounter, lintCounter5 As Integer
        Dim lblnHasDecimal As Boolean = False : Dim lstrResult As String = "" : Dim lintCounter1 As Integer = 0

        If pstrNumberInText IsNot Nothing Then
            pstrNumberInText = pstrNumberInText.Trim
            lintCounter1 = pstrNumberInText.IndexOf(".")
            ' Digits are copied without the point, and lintCounter3 counts digits after it. By 2,
            ' "65.04" gives "6504", "65.045" gives "6504.5" and "6504" gives "650400".
            If plngShiftBy > 0 Then
                'this code is for the typical Decimal value which has to be Right Shifted eg: 65.04 by 2 will be appened 00 until the Decimal Point is 2 points away eg:(6504).
                For lintCounter2 = 0 To pstrNumberInText.Length - 1
                    ' The point is written before the next digit, so no trailing point appears
                    ' when the decimals run out exactly.
                    If lintCounter3 = plngShiftBy Then lstrResult = lstrResult + "."
                    If pstrNumberInText(lintCounter2) = "." Then
                        lblnHasDecimal = True
                    Else
                        lstrResult = lstrResult + CType(pstrNumberInText(lintCounter2), String)
                        If lblnHasDecimal Then
                            lintCounter3 = lintCounter3 + 1
                        End If

                    End If
                Next
                ' Adds one zero per missing decimal place. The loop runs zero times when there are
                ' enough digits.
                For lintCounter4 = lintCounter3 To CInt(plngShiftBy - 1)
                    lstrResult = lstrResult + "0"
                Next
            ElseIf plngShiftBy < 0 Then
                'this is for the Decimal value which has to be Left Shifted 
                plngShiftBy = plngShiftBy * -1
                ' Without a point, every digit counts from the right. With a point, counting
                ' starts only left of it, and the original point is dropped.
                lblnHasDecimal = pstrNumberInText.IndexOf(".") < 0
                For lintCounter = pstrNumberInText.Length - 1 To 0 Step -1
                    ' For "6504" by -2, the count reaches 2 after "04", so "." goes before "5",
                    ' giving "65.04".
                    If lintCounter5 = plngShiftBy Then lstrResult = "." + lstrResult
                    ' In this single-line If, both statements after the colon belong to the Else
                    ' branch, so the point itself never increments lintCounter5.
                    If pstrNumberInText(lintCounter) = "." Then lblnHasDecimal = True Else lstrResult = CStr(pstrNumberInText(lintCounter)) + lstrResult : If lblnHasDecimal Then lintCounter5 = lintCounter5 + 1
                Next
                ' When there are no more digits than the shift, the result is left-padded and
                ' prefixed with "0.". For example, "5" by -3 gives "0.005" and "65" by -2 "0.65".
                If lintCounter5 <= plngShiftBy Then
                    For lintCounter = lintCounter5 To (plngShiftBy - 1)
                        lstrResult = "0" + lstrResult
                    Next
                    lstrResult = "0." + lstrResult
                End If
            End If
        End If
        Return lstrResult
    End Function

    ''' <summary>
    ''' Formats to two extra decimals, then cuts back to pintPricision. For example, "12.34567" with
    ''' 2 becomes "12.3457" and then "12.34". Text without a point is returned unchanged, and null
    ''' or white space gives "".
    ''' </summary>
    Public Shared Function GetExactPrecisionWithoutRounding(ByVal pstrNumber As String, ByVal pintPricision As Integer) As String
        'Warning: Will TRUNCATE if any number after the specified pricision exists in the number, will NOT round it up. 
        'In order to get the EXACT Pricision Numbers this method should be called after adjusting the pintPricision based on the datatype of the number extracted. If any out of pricision calculations exits they should be handled BEFORE calling this method.
        Dim lintDecimalPointIndex As Integer = -1, lstrExact As StringBuilder
        If (Not (String.IsNullOrWhiteSpace(pstrNumber))) Then
            lintDecimalPointIndex = pstrNumber.IndexOf(".")
            If lintDecimalPointIndex > -1 Then
                lstrExact = New StringBuilder
                ' Grouping is off, so the integer part keeps its length and the point index taken
                ' from the input still lines up.
                pstrNumber = FormatNumber(pstrNumber, pintPricision + 2, TriState.True, TriState.UseDefault, TriState.False)
                lstrExact.Append(pstrNumber.Substring(0, lintDecimalPointIndex))
                ' The length includes the point, so pintPricision 0 keeps just the point: "12.5"
                ' gives "12.".
                lstrExact.Append(pstrNumber.Substring(lintDecimalPointIndex, pintPricision + 1))
                Return lstrExact.ToString
            Else
                Return pstrNumber
            End If
        Else
            Return ""
        End If
    End Function

End Class
