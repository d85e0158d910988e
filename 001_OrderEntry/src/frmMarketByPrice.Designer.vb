<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarketByPrice
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvwDepth = New System.Windows.Forms.ListView
        Me.pnlSummary = New System.Windows.Forms.TableLayoutPanel
        Me.SuspendLayout()
        '
        'lvwDepth
        '
        Me.lvwDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDepth.FullRowSelect = True
        Me.lvwDepth.GridLines = True
        Me.lvwDepth.Name = "lvwDepth"
        Me.lvwDepth.View = System.Windows.Forms.View.Details
        Me.lvwDepth.Columns.Add("Buy Orders", 70, HorizontalAlignment.Right)
        Me.lvwDepth.Columns.Add("Buy Qty", 80, HorizontalAlignment.Right)
        Me.lvwDepth.Columns.Add("Buy Price", 80, HorizontalAlignment.Right)
        Me.lvwDepth.Columns.Add("Sell Price", 80, HorizontalAlignment.Right)
        Me.lvwDepth.Columns.Add("Sell Qty", 80, HorizontalAlignment.Right)
        Me.lvwDepth.Columns.Add("Sell Orders", 70, HorizontalAlignment.Right)
        '
        'pnlSummary
        '
        Me.pnlSummary.ColumnCount = 4
        Me.pnlSummary.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSummary.Height = 100
        Me.pnlSummary.Name = "pnlSummary"
        '
        'frmMarketByPrice
        '
        Me.ClientSize = New System.Drawing.Size(480, 260)
        Me.Controls.Add(Me.lvwDepth)
        Me.Controls.Add(Me.pnlSummary)
        Me.KeyPreview = True
        Me.Name = "frmMarketByPrice"
        Me.Text = "Market By Price"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwDepth As System.Windows.Forms.ListView
    Friend WithEvents pnlSummary As System.Windows.Forms.TableLayoutPanel
End Class
