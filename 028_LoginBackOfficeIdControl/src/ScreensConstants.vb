''' <summary>
''' Shared read-only constants grouped into nested classes: display-column codes and delimiters,
''' numeric data-type codes, dollar-wrapped name tokens, and character positions inside a
''' seven-character type string. No instance state or call order is involved; each nested class sets
''' its fields when first used. In SFTypePosition, every position is computed from
''' FORMAT_FOR_TYPE_STRING, so that field must stay declared before the others.
''' </summary>
Public Class ScreensConstants
    Public Class DisplayColumnNamesConstants
        Public Shared ReadOnly loginName As String = "sa"
        Public Shared ReadOnly password As String = ""
        ''' <summary>
        ''' The record and row delimiters are different single characters, so splitting text on one
        ''' leaves the other intact.
        ''' </summary>
        Public Shared ReadOnly recordDelimiter As String = "|"
        Public Shared ReadOnly rowDelimiter As String = "~"
        Public Shared ReadOnly dateFormat As String = "4"
        Public Shared ReadOnly numberFormat As String = "2"
        Public Shared ReadOnly hiddenBit As String = "1"
        Public Shared ReadOnly rightBit As String = "1"
        ''' <summary>
        ''' Each group of codes (append kind, hidden or shown, right or left) uses distinct single
        ''' letters within the group.
        ''' </summary>
        Public Shared ReadOnly appendDate As String = "D"
        Public Shared ReadOnly appendNumber As String = "N"
        Public Shared ReadOnly appendAlphaNumeric As String = "A"
        Public Shared ReadOnly hiddenField As String = "H"
        Public Shared ReadOnly showField As String = "S"
        Public Shared ReadOnly rightAlignment As String = "R"
        Public Shared ReadOnly leftAlignment As String = "L"
        ''' <summary>
        ''' NSEConstants has the same value as appendNumber, so the letter alone does not tell which
        ''' group a code came from.
        ''' </summary>
        Public Shared ReadOnly NSEConstants As String = "N"
        Public Shared ReadOnly ZALVITROConstants As String = "B"
        Public Shared ReadOnly ANY_EXCHANGE As String = "0" '-All Exchanges
        ''' <summary>
        ''' Success and failure are held as the strings "0" and "1", so they must be compared as
        ''' strings, not numbers.
        ''' </summary>
        Public Shared ReadOnly successConstants As String = "0"
        Public Shared ReadOnly failConstants As String = "1"
        Public Shared ReadOnly DataTypeCode As Integer = 6
    End Class
    Public Class DataType

        ''' <summary>
        ''' Codes run from 1 to 11 with no gaps, and 0 is not assigned.
        ''' </summary>
        Public Shared ReadOnly DATA_TYPE_STRING As Integer = 1
        Public Shared ReadOnly DATA_TYPE_INTEGER As Integer = 2
        Public Shared ReadOnly DATA_TYPE_DOUBLE As Integer = 3
        Public Shared ReadOnly DATA_TYPE_DATE As Integer = 4
        Public Shared ReadOnly DATA_TYPE_DATE_TIME As Integer = 5
        Public Shared ReadOnly DATA_TYPE_TIME As Integer = 6
        Public Shared ReadOnly DATA_TYPE_PURE_DATE As Integer = 7
        Public Shared ReadOnly DATA_TYPE_PURE_DATE_TIME As Integer = 8
        Public Shared ReadOnly DATA_TYPE_PURE_TIME As Integer = 9
        Public Shared ReadOnly DATA_TYPE_EXPIRY_DATE As Integer = 10
        Public Shared ReadOnly DATA_TYPE_BOOLEAN As Integer = 11

    End Class

    Public Class SFName

        ''' <summary>
        ''' Every token starts and ends with a dollar sign.
        ''' </summary>
        Public Shared ReadOnly USER_NAME As String = "$User$"
        Public Shared ReadOnly BROKER_NAME As String = "$Broker$"
        Public Shared ReadOnly SYMBOL_NAME As String = "$Symbol$"
        Public Shared ReadOnly SERIES_NAME As String = "$Series$"
        Public Shared ReadOnly INSTRUMENT_NAME As String = "$Instrument$"
        Public Shared ReadOnly DERIVATIVE_SYMBOL_NAME As String = "$DerivativeSymbol$"
        Public Shared ReadOnly EXPIRY_DATE As String = "$ExpiryDate$"
        Public Shared ReadOnly STRIKE_PRICE As String = "$StrikePrice$"
        Public Shared ReadOnly OPTION_TYPE As String = "$OptionType$"
        Public Shared ReadOnly LOGIN_ID As String = "$LoginId$"
        Public Shared ReadOnly BACKOFFICE_ID As String = "$BackOfficeId$"
        Public Shared ReadOnly EXCHANGE As String = "$Exchange$"
        Public Shared ReadOnly MARKET As String = "$Market$"
        Public Shared ReadOnly SEGMENT As String = "$Segment$"
        Public Shared ReadOnly IDENTIFIER As String = "$Identifier$"
        Public Shared ReadOnly YEARLYHIGH As String = "$YearlyHigh$"
        Public Shared ReadOnly YEARLYLOW As String = "$YearlyLow$"
    End Class

    Public Class SFTypePosition

        ''' <summary>
        ''' Shared initializers run in textual order; moving this field below the others would leave
        ''' it Nothing when Length is read.
        ''' </summary>
        Public Shared ReadOnly FORMAT_FOR_TYPE_STRING As String = "0000000"
        ''' <summary>
        ''' Length gives 7, which is stored as the string "7" because the field is typed String.
        ''' </summary>
        Public Shared ReadOnly TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length
        ''' <summary>
        ''' CDbl("7") - 1 gives 6, stored as "6"; the fields below give 5 down to 1, so index 0 gets
        ''' no name, and changing the format length shifts all six.
        ''' </summary>
        Public Shared ReadOnly DEFAULT_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 1
        Public Shared ReadOnly REMOVABLE_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 2
        Public Shared ReadOnly HIDDEN_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 3
        Public Shared ReadOnly ALIGNMENT_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 4
        Public Shared ReadOnly EXCHANGE_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 5
        Public Shared ReadOnly FIXED_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 6

    End Class

End Class
