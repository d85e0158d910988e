Imports System
Imports System.Windows.Markup
Imports System.Windows
Imports System.Windows.Automation.Peers
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Microsoft.Windows.Controls.Ribbon


Partial Public Class UserControl1

    Inherits UserControl

End Class
