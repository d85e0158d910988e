Imports System.Windows.Markup
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Events for MenuItem's"

#End Region

End Class
