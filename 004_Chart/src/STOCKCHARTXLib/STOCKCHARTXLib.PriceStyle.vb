' Embedded interop copy of a COM enumeration selecting how price bars are drawn. Values run from 0
' to 8 and must match the library's definitions.
Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Namespace STOCKCHARTXLib
<System.Runtime.InteropServices.GuidAttribute("F24289D5-3AD6-436D-9555-91EF3CCE00D6")>  _
<Global.System.Runtime.InteropServices.TypeIdentifierAttribute("6556e667-f828-4d0e-af3e-c0fc768796cc", "STOCKCHARTXLib.PriceStyle")>  _
Public Enum PriceStyle
    psStandard = 0
    psPointAndFigure = 1
    psRenko = 2
    psKagi = 3
    psThreeLineBreak = 4
    psEquiVolume = 5
    psEquiVolumeShadow = 6
    psCandleVolume = 7
    psHeikinAshi = 8
End Enum
End Namespace
