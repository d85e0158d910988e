<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExchangeAdminReport
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlWebBrowser1 As AxSHDocVw.AxWebBrowser

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmReportsClient))
        Me.ctlWebBrowser1 = New AxSHDocVw.AxWebBrowser()
        Me.SuspendLayout()
        '
        'ctlWebBrowser1
        '
        Me.ctlWebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlWebBrowser1.Enabled = True
        Me.ctlWebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.ctlWebBrowser1.OcxState = CType(resources.GetObject("ctlWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ctlWebBrowser1.Size = New System.Drawing.Size(674, 450)
        Me.ctlWebBrowser1.TabIndex = 2
        '
        'frmReportsClient
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(674, 450)
        Me.Controls.Add(Me.ctlWebBrowser1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(680, 458)
        Me.Name = "frmReportsClient"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Client Report"
        Me.ResumeLayout(False)

    End Sub

End Class
