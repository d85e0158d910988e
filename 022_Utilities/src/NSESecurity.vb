''' <summary>
''' SecurityBase subtype that adds only the NSCIssueRate string; its constructor is private.
''' </summary>
Public Class NSESecurity

    Inherits SecurityBase

    Private Sub New()
    End Sub

#Region "NSE Properties"

    Public Property NSCIssueRate() As String

#End Region

End Class
