''' <summary>
''' Holds one scheme's SIP settings as plain properties: frequency and dates as strings, Long
''' minimum and maximum bounds on installment amount and count, and a multiplier amount.
''' </summary>
Public Class SchemeDetail

    Public Property SIP_SCHEMECODE As String
    Public Property SIP_FREQUENCY As String
    Public Property SIP_DATES As String
    Public Property SIP_MINIMUM_INSTALLMENT_AMOUNT As Long
    Public Property SIP_MAXIMUM_INSTALLMENT_AMOUNT As Long
    Public Property SIP_MINIMUM_INSTALLMENT_NUMBERS As Long
    Public Property SIP_MAXIMUM_INSTALLMENT_NUMBERS As Long
    Public Property SIP_MULTIPLIER_AMOUNT As Long

End Class
