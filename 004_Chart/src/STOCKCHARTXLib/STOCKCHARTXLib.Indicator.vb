Namespace STOCKCHARTXLib
''' <summary>
''' Indicator type codes that the chart code hands to AddIndicatorSeries and GetIndicatorCountByType.
''' </summary>
Public Enum Indicator
    indSimpleMovingAverage = 1
    indCustomIndicator = 2
End Enum
End Namespace
