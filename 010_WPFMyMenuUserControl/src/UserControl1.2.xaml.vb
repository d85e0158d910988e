' Lets callers set this control's header label text, always adding a fixed suffix after the
' supplied title.
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports System.Windows
Imports System.Net.Mail

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Events specific to screen"

#End Region

    Public WriteOnly Property My_Title As String
        Set(ByVal value As String)
            ' For example, "Quotes" displays "Quotes - Comprehensive Online Trading Solution";
            ' Nothing concatenates as empty, leaving just the suffix.
            lblHeader.Content = value & " - Comprehensive Online Trading Solution"
        End Set
    End Property

End Class
