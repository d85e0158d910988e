Public Class PleaseWait

    ''' <summary>
    ''' Centring after InitializeComponent uses the designed size of 203 by 172.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub
End Class
