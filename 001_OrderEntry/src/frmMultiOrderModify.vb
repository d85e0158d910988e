''' <summary>
''' Shows a caller-supplied title as the caption when the form loads, and on a modify click stores
''' the trimmed price text in Price for the caller to read back.
''' </summary>
Public Class frmMultiOrderModify

    Public lstrTitle As String

#Region "Declaration"

    ''' <summary>
    ''' Set this before the form loads, because the title is copied to the caption only in Load.
    ''' </summary>
    Public Property SetTitle() As String
        Get
            Return lstrTitle
        End Get
        Set(ByVal value As String)
            lstrTitle = value
        End Set
    End Property

    Public lstrPrice As String

    Public Property Price() As String
        Get
            Return lstrPrice
        End Get
        Set(ByVal value As String)
            lstrPrice = value
        End Set
    End Property

#End Region

#Region "All Event"

    Private Sub frmMultiOrderModify_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = SetTitle
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' The text is stored unvalidated; until this runs, Price keeps whatever the caller set.
        Me.Price = txtPrice.Text.Trim()
    End Sub

#End Region

End Class
