' Mirrors a COM enumeration of chart object kinds as an embedded interop type. TypeIdentifier
' matches it to the library's own type, so values pass to COM calls unchanged.
Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Namespace STOCKCHARTXLib
<Global.System.Runtime.InteropServices.TypeIdentifierAttribute("6556e667-f828-4d0e-af3e-c0fc768796cc", "STOCKCHARTXLib.ObjectType")>  _
<System.Runtime.InteropServices.GuidAttribute("F24289D5-3AD6-436D-9355-94EF8CCE00D6")>  _
Public Enum ObjectType
    otTextObject = 504
    otStaticTextObject = 510
    otSymbolObject = 505
    otTrendLineObject = 604
    ''' <summary>
    ''' Shares 604 with otTrendLineObject, so converting 604 back to a name cannot tell the two
    ''' apart.
    ''' </summary>
    otLineStudyObject = 604
    otLineObject = 601
    ''' <summary>
    ''' Values 1 to 7 match SymbolType, and 500 to 506 match SeriesType. Value 4 is not defined.
    ''' </summary>
    otBuySymbolObject = 1
    otSellSymbolObject = 2
    otExitSymbolObject = 3
    otExitLongSymbolObject = 5
    otExitShortSymbolObject = 6
    otSignalSymbolObject = 7
    otLineChart = 502
    otVolumeChart = 503
    otStockBarChart = 500
    otStockBarChartHLC = 506
    otCandleChart = 501
    otIndicator = 497
End Enum
End Namespace
