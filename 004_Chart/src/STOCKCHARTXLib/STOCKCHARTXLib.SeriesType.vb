' Embedded interop copy of a COM enumeration of series drawing types. Every value equals the chart
' member of the same name in ObjectType.
Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Namespace STOCKCHARTXLib
<System.Runtime.InteropServices.GuidAttribute("F24289D5-3AD6-436D-9555-94EF8CCE00D6")>  _
<Global.System.Runtime.InteropServices.TypeIdentifierAttribute("6556e667-f828-4d0e-af3e-c0fc768796cc", "STOCKCHARTXLib.SeriesType")>  _
Public Enum SeriesType
    stLineChart = 502
    stVolumeChart = 503
    stStockBarChart = 500
    stStockBarChartHLC = 506
    stCandleChart = 501
End Enum
End Namespace
