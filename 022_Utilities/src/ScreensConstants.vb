' Holds shared settings and lookup values for screen display: separator characters, one-letter
' codes for field kinds, visibility, alignment and exchange, numeric data-type ids,
' dollar-bracketed field name tokens, and the digit positions inside a five-character field type
' string. Every value is a Public Shared field rather than a constant, so any code in the process
' can reassign it and all later readers see the change. The Imports brings SFTypePosition's
' members into scope by name.
Imports Utilities.ScreensConstants.SFTypePosition

<Serializable()> Public Class ScreensConstants

    <Serializable()> Public Class DisplayColumnNamesConstants

        Public Shared loginName As String = "sa"
        Public Shared password As String = ""

        ''' <summary>
        ''' Each separator is a single character, and the two differ, so records and rows can be
        ''' told apart within one string.
        ''' </summary>
        Public Shared recordDelimiter As String = "|"
        Public Shared rowDelimiter As String = "~"

        Public Shared dateFormat As String = "4"
        Public Shared numberFormat As String = "2"

        Public Shared hiddenBit As String = "1"
        Public Shared rightBit As String = "1"

        Public Shared appendDate As String = "D"
        Public Shared appendNumber As String = "N"
        Public Shared appendAlphaNumeric As String = "A"

        Public Shared hiddenField As String = "H"
        Public Shared showField As String = "S"

        Public Shared rightAlignment As String = "R"
        Public Shared leftAlignment As String = "L"

        Public Shared NSEConstants As String = "N"
        Public Shared ZALVITROConstants As String = "B"
        Public Shared ANY_EXCHANGE As String = "0"

        Public Shared successConstants As String = "0"
        Public Shared failConstants As String = "1"

        Public Shared DataTypeCode As Integer = 6
    End Class

    <Serializable()> Public Class DataType

        ''' <summary>
        ''' Type ids run consecutively from 1 to 11; no id uses 0.
        ''' </summary>
        Public Shared DATA_TYPE_STRING As Integer = 1
        Public Shared DATA_TYPE_INTEGER As Integer = 2
        Public Shared DATA_TYPE_DOUBLE As Integer = 3
        Public Shared DATA_TYPE_DATE As Integer = 4
        Public Shared DATA_TYPE_DATE_TIME As Integer = 5
        Public Shared DATA_TYPE_TIME As Integer = 6
        Public Shared DATA_TYPE_PURE_DATE As Integer = 7
        Public Shared DATA_TYPE_PURE_DATE_TIME As Integer = 8
        Public Shared DATA_TYPE_PURE_TIME As Integer = 9
        Public Shared DATA_TYPE_EXPIRY_DATE As Integer = 10
        Public Shared DATA_TYPE_BOOLEAN As Integer = 11

    End Class

    <Serializable()> Public Class SFName
        ''' <summary>
        ''' Each token wraps its name in dollar signs on both ends, and every token in this class is
        ''' distinct.
        ''' </summary>
        Public Shared USER_NAME As String = "$User$"
        Public Shared BROKER_NAME As String = "$Broker$"
        Public Shared SYMBOL_NAME As String = "$Symbol$"
        Public Shared SERIES_NAME As String = "$Series$"
        Public Shared INSTRUMENT_NAME As String = "$Instrument$"
        Public Shared DERIVATIVE_SYMBOL_NAME As String = "$DerivativeSymbol$"
        Public Shared EXPIRY_DATE As String = "$ExpiryDate$"
        Public Shared STRIKE_PRICE As String = "$StrikePrice$"
        Public Shared OPTION_TYPE As String = "$OptionType$"
        Public Shared LOGIN_ID As String = "$LoginId$"
        Public Shared BACKOFFICE_ID As String = "$BackOfficeId$"
        Public Shared EXCHANGE As String = "$Exchange$"
        Public Shared MARKET As String = "$Market$"
        Public Shared SEGMENT As String = "$Segment$"
        Public Shared IDENTIFIER As String = "$Identifier$"
        Public Shared YEARLYHIGH As String = "$YearlyHigh$"
        Public Shared YEARLYLOW As String = "$YearlyLow$"
    End Class

    <Serializable()> Public Class SFTypePosition

        ''' <summary>
        ''' The length of this pattern drives every position below: TYPE_STRING_LENGTH becomes "5",
        ''' so DEFAULT_POSITION is "4", counting down to EXCHANGE_POSITION at "0", each held as a
        ''' string through implicit conversion. Shared fields initialize in textual order, so each
        ''' of these lines must stay below the one it reads.
        ''' </summary>
        Public Shared FORMAT_FOR_TYPE_STRING As String = "00000"
        Public Shared TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length
        Public Shared DEFAULT_POSITION As String = TYPE_STRING_LENGTH - 1
        Public Shared REMOVABLE_POSITION As String = TYPE_STRING_LENGTH - 2
        Public Shared HIDDEN_POSITION As String = TYPE_STRING_LENGTH - 3
        Public Shared ALIGNMENT_POSITION As String = TYPE_STRING_LENGTH - 4
        Public Shared EXCHANGE_POSITION As String = TYPE_STRING_LENGTH - 5
    End Class

    ''' <summary>
    ''' The alignment digit of a screen field's type string, in HorizontalAlignment's order.
    ''' </summary>
    Public Enum ColumnAlignment As Integer
        LEFT_ALIGN = 0
        RIGHT_ALIGN = 1
        CENTER_ALIGN = 2
    End Enum
End Class
