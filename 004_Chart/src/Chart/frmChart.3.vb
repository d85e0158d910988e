Imports GUI.CommonModule
Imports GUI.Constants
Imports GUI.frmGen
Imports GUI.UIHelper
Imports System.Windows.Forms.ToolStripItem

Namespace Chart
Partial Public Class frmChart
    Inherits GUI.cmpForm

#Region "Initialize"

#End Region

End Class
End Namespace
