#Region " Option Statements "

Option Explicit On
Option Infer Off

#End Region

Imports Utilities
Imports Utilities.Structures
Imports Utilities.General_Functions
Imports Utilities.Exceptions
Imports Utilities.cmn_GridConfiguration
Imports Utilities.FileOperations
Imports Utilities.cmn_Enumerations
Imports Utilities.TimeOperations
Imports Utilities.OrderControls
Imports GUI
Imports GUI.BOWResources
Imports Constants

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Controls Declaration "

#End Region

End Class
