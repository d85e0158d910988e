#Region "Imports Namespaces"
Imports System.Windows.Interop
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports Utilities
#End Region


Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region " Declarations And Initalization "

#End Region

#Region "Global Declarations"

#End Region

End Class
