' Embedded interop copy of a COM enumeration of chart signal symbols. Its values repeat
' ObjectType's symbol members, including the missing 4.
Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Namespace STOCKCHARTXLib
<System.Runtime.InteropServices.GuidAttribute("F24289D5-3AD6-436D-9355-92EF8CCE00D1")>  _
<Global.System.Runtime.InteropServices.TypeIdentifierAttribute("6556e667-f828-4d0e-af3e-c0fc768796cc", "STOCKCHARTXLib.SymbolType")>  _
Public Enum SymbolType
    soBuySymbolObject = 1
    soSellSymbolObject = 2
    soExitSymbolObject = 3
    soExitLongSymbolObject = 5
    soExitShortSymbolObject = 6
    soSignalSymbolObject = 7
End Enum
End Namespace
