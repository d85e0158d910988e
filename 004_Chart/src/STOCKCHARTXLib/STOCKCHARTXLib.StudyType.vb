' Embedded interop copy of a COM enumeration of line-study drawing tools. TypeIdentifier ties it
' to the library's own type, and the values run from 0 to 12 with no gaps.
Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Namespace STOCKCHARTXLib
<System.Runtime.InteropServices.GuidAttribute("F24289D1-3AD6-436D-7355-74EF8CCE07D7")>  _
<Global.System.Runtime.InteropServices.TypeIdentifierAttribute("6556e667-f828-4d0e-af3e-c0fc768796cc", "STOCKCHARTXLib.StudyType")>  _
Public Enum StudyType
    lsEllipse = 0
    lsRectangle = 1
    lsTrendLine = 2
    lsSpeedLines = 3
    lsGannFan = 4
    lsFibonacciArcs = 5
    lsFibonacciFan = 6
    lsFibonacciRetracements = 7
    lsFibonacciTimeZones = 8
    lsTironeLevels = 9
    lsQuadrantLines = 10
    lsRaffRegression = 11
    lsErrorChannel = 12
End Enum
End Namespace
