Partial Class frmSLBMarketData
    Inherits GUI.cmpForm

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlWebBrowser As AxSHDocVw.AxWebBrowser

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportDaily))
        Me.ctlWebBrowser = New AxSHDocVw.AxWebBrowser()
        CType(Me.ctlWebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlWebBrowser
        '
        Me.ctlWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlWebBrowser.Enabled = True
        Me.ctlWebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.ctlWebBrowser.OcxState = CType(resources.GetObject("ctlWebBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ctlWebBrowser.Size = New System.Drawing.Size(672, 450)
        Me.ctlWebBrowser.TabIndex = 3
        '
        'frmSLBMarketData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(672, 450)
        Me.Controls.Add(Me.ctlWebBrowser)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSLBMarketData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SLB Market Data"
        CType(Me.ctlWebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
