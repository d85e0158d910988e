Imports System.Windows.Controls
Imports Microsoft.Windows.Controls.Ribbon
Imports System.Windows

Partial Public Class UserControl1
    Inherits UserControl

#Region "Events"
#Region "Admin Menu"
#End Region
#End Region


End Class
