''' <summary>
''' SecurityBase subtype that adds three plain string fields; its parameterless constructor is
''' private.
''' </summary>
Public Class ZALVITROSecurity

    Inherits SecurityBase

    Private Sub New()
    End Sub

#Region "ZALVITRO Properties"

    Public Property Group() As String

    Public Property BSCFIELD4() As String

    Public Property Message() As String

#End Region

End Class
