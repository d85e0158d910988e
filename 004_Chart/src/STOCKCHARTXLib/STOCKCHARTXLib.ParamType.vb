' Embedded interop copy of a COM enumeration naming the parameter slots of an indicator.
' TypeIdentifier ties it to the library's own type, so the numbers must stay as the library
' defines them.
Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Namespace STOCKCHARTXLib
<System.Runtime.InteropServices.GuidAttribute("1AC919F8-0FAB-4098-A289-878EF8B41F5F")>  _
<Global.System.Runtime.InteropServices.TypeIdentifierAttribute("6556e667-f828-4d0e-af3e-c0fc768796cc", "STOCKCHARTXLib.ParamType")>  _
Public Enum ParamType
    ''' <summary>
    ''' The values run from 0 to 34 with no gaps. Each name maps to exactly one number, so a new
    ''' member would need the library's own value, not the next free one.
    ''' </summary>
    ptMAType = 0
    ptPctDMAType = 1
    ptSymbol = 2
    ptSource = 3
    ptSource1 = 4
    ptSource2 = 5
    ptSource3 = 6
    ptVolume = 7
    ptPointsOrPercent = 8
    ptPeriods = 9
    ptCycle1 = 10
    ptCycle2 = 11
    ptCycle3 = 12
    ptShortTerm = 13
    ptLongTerm = 14
    ptRateOfChange = 15
    ptPctKPeriods = 16
    ptPctKSlowing = 17
    ptPctDSmooth = 18
    ptPctKSmooth = 19
    ptPctDDblSmooth = 20
    ptPctDPeriods = 21
    ptPctKDblSmooth = 22
    ptShortCycle = 23
    ptLongCycle = 24
    ptStandardDeviations = 25
    ptR2Scale = 26
    ptMinAF = 27
    ptMaxAF = 28
    ptShift = 29
    ptFactor = 30
    ptSignalPeriods = 31
    ptLimitMoveValue = 32
    ptMinTickVal = 33
    ptLevels = 34
End Enum
End Namespace
