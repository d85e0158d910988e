Partial Public Class Ticker
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private WithEvents btnLeft As System.Windows.Forms.Button
    Private WithEvents btnRight As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnLeft = New System.Windows.Forms.Button
        Me.btnRight = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnLeft
        '
        Me.btnLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(16, 16)
        Me.btnLeft.TabIndex = 0
        Me.btnLeft.Text = "<"
        '
        'btnRight
        '
        Me.btnRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRight.Location = New System.Drawing.Point(552, 0)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(16, 16)
        Me.btnRight.TabIndex = 1
        Me.btnRight.Text = ">"
        '
        'Ticker
        '
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Name = "Ticker"
        Me.Size = New System.Drawing.Size(568, 16)
        Me.ResumeLayout(False)

    End Sub

End Class
