Partial Class frmMarketAlerts
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents ctlRichTextBox As GUI.MyRichTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlRichTextBox = New GUI.MyRichTextBox()
        Me.SuspendLayout()
        '
        'ctlRichTextBox
        '
        Me.ctlRichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlRichTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ctlRichTextBox.MaxLineCount = 0
        Me.ctlRichTextBox.Name = "ctlRichTextBox"
        Me.ctlRichTextBox.Size = New System.Drawing.Size(904, 231)
        Me.ctlRichTextBox.TabIndex = 0
        Me.ctlRichTextBox.Text = ""
        '
        'frmMarketAlerts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(904, 253)
        Me.Controls.Add(Me.ctlRichTextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_OpenInTab = False
        Me.MyText = "Market Alerts"
        Me.Name = "frmMarketAlerts"
        Me.Text = "Market Alerts"
        Me.Controls.SetChildIndex(Me.ctlRichTextBox, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
