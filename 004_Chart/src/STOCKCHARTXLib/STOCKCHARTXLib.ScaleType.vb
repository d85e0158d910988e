' Embedded interop copy of a COM enumeration mixing scale kinds and alignments.
Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Namespace STOCKCHARTXLib
<Global.System.Runtime.InteropServices.TypeIdentifierAttribute("6556e667-f828-4d0e-af3e-c0fc768796cc", "STOCKCHARTXLib.ScaleType")>  _
<System.Runtime.InteropServices.GuidAttribute("F24289D5-3AD6-436D-7355-94EF8CCE00D6")>  _
Public Enum ScaleType
    stLinearScale = 1
    stSemiLogScale = 2
    ''' <summary>
    ''' Reuses 1 and 2, so a stored value alone cannot show whether it is a scale or an alignment.
    ''' </summary>
    stAlignLeft = 1
    stAlignRight = 2
End Enum
End Namespace
