Partial Class frmFloatingOrder
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlBuySellControl As OrderEntry.BuySellControl
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlBuySellControl = New OrderEntry.BuySellControl
        Me.SuspendLayout()
        '
        'ctlBuySellControl
        '
        Me.ctlBuySellControl.BusinessLogic = Nothing
        Me.ctlBuySellControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlBuySellControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlBuySellControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlBuySellControl.Name = "ctlBuySellControl"
        Me.ctlBuySellControl.Size = New System.Drawing.Size(1030, 74)
        Me.ctlBuySellControl.TabIndex = 27
        '
        'frmFloatingOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1030, 96)
        Me.Controls.Add(Me.ctlBuySellControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1030, 125)
        Me.MinimizeBox = False
        Me.MyText = "Order Entry"
        Me.Name = "frmFloatingOrder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Order Entry"
        Me.Controls.SetChildIndex(Me.ctlBuySellControl, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
