''' <summary>
''' Groups shared constants for screen display into nested classes. These cover delimiters and
''' single-letter codes for field display, numeric data-type codes, dollar-delimited field name
''' tokens, and digit positions within a seven-character type string. Every member is a Shared field
''' rather than a Const, so any code can reassign it at run time.
''' </summary>
Public Class ScreensConstants
    Public Class DisplayColumnNamesConstants
        Public Shared loginName As String = "sa"
        Public Shared password As String = ""
        ''' <summary>
        ''' These match the "|" field separator and "~" row separator used when
        ''' UploadUserScreenFields assembles its reply string.
        ''' </summary>
        Public Shared recordDelimiter As String = "|"
        Public Shared rowDelimiter As String = "~"
        Public Shared dateFormat As String = "4"
        Public Shared numberFormat As String = "2"
        Public Shared hiddenBit As String = "1"
        Public Shared rightBit As String = "1"
        ''' <summary>
        ''' Single-letter codes: D, N and A for date, number and alphanumeric, H and S for hidden
        ''' and shown, R and L for right and left alignment.
        ''' </summary>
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

    ''' <summary>
    ''' The codes run from 1 to 11 without gaps, and 0 is not assigned to any type.
    ''' </summary>
    Public Class DataType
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

    ''' <summary>
    ''' Each token is a name enclosed in dollar signs.
    ''' </summary>
    Public Class SFName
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

    ''' <summary>
    ''' Positions count back from the length of FORMAT_FOR_TYPE_STRING. Its seven characters give
    ''' DEFAULT_POSITION 6, REMOVABLE 5, HIDDEN 4, ALIGNMENT 3, EXCHANGE 2 and FIXED 1, leaving
    ''' index 0 unnamed. Lengthening the format string shifts every position by the same amount.
    ''' </summary>
    Public Class SFTypePosition
        Public Shared FORMAT_FOR_TYPE_STRING As String = "0000000"
        ''' <summary>
        ''' The Integer length and the Double results below are converted to strings by these
        ''' assignments. Callers therefore receive "7", "6" and so on, and must convert them back
        ''' before using them as indexes.
        ''' </summary>
        Public Shared TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length
        Public Shared DEFAULT_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 1
        Public Shared REMOVABLE_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 2
        Public Shared HIDDEN_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 3
        Public Shared ALIGNMENT_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 4
        Public Shared EXCHANGE_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 5
        Public Shared FIXED_POSITION As String = CDbl(TYPE_STRING_LENGTH) - 6
    End Class

End Class
