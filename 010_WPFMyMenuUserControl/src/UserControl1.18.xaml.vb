Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Markup


Imports System.Security.Principal

Imports Microsoft.Windows.Controls
Imports Microsoft.Windows.Controls.Ribbon

Imports Utilities.DataTableExtensions
Imports Utilities.Assertions

Imports System.Windows.Automation.Peers

Imports Utilities
Imports puc = WPFMyMenuUserControl
Imports System.Windows.Media.Animation

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector
    
End Class
