Partial Class MultiLegMW
    Inherits System.Windows.Forms.UserControl


    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents AutoSortTimer As System.Windows.Forms.Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.AutoSortTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'AutoSortTimer
        '
        Me.AutoSortTimer.Interval = 5
        '
        'MultiLegMW
        '
        Me.AllowDrop = True
        Me.AutoSize = True
        Me.Name = "MultiLegMW"
        Me.Size = New System.Drawing.Size(352, 176)
        Me.ResumeLayout(False)

    End Sub
End Class
