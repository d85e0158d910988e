#Region "Imports"

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.Odbc
Imports AxSTOCKCHARTXLib
Imports GUI.cmpForm
Imports GUI.Enums

#End Region

Namespace Chart

Partial Public Class frmChart
    Inherits GUI.cmpForm
End Class

End Namespace
