<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNSEAuctionMarketWatch
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ctlNSEAuctionMarketWatch As MultiLegMW.MultiLegMW

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlNSEAuctionMarketWatch = New MultiLegMW.MultiLegMW()
        Me.SuspendLayout()
        '
        'ctlNSEAuctionMarketWatch
        '
        Me.ctlNSEAuctionMarketWatch.AllowDrop = True
        Me.ctlNSEAuctionMarketWatch.BackColor = System.Drawing.Color.Black
        Me.ctlNSEAuctionMarketWatch.ColumnHeaderBGColor = System.Drawing.Color.FromArgb(CType(CType(gintMajorGrade1R, Byte), Integer), CType(CType(gintMajorGrade1G, Byte), Integer), CType(CType(gintMajorGrade1B, Byte), Integer))
        Me.ctlNSEAuctionMarketWatch.ColumnHeaderFGColor = System.Drawing.Color.White
        Me.ctlNSEAuctionMarketWatch.ColumnHeaderImage = True
        Me.ctlNSEAuctionMarketWatch.ColumnHeaderSpacing = 20
        Me.ctlNSEAuctionMarketWatch.DisallowEventsOnControl = False
        Me.ctlNSEAuctionMarketWatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlNSEAuctionMarketWatch.FillStyle = MultiLegMW.Constant.GridConstants.FillStyleBorder.Fixed
        Me.ctlNSEAuctionMarketWatch.ForceScrollBarCheck = True
        Me.ctlNSEAuctionMarketWatch.GridFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlNSEAuctionMarketWatch.Location = New System.Drawing.Point(0, 0)
        Me.ctlNSEAuctionMarketWatch.MW_Columns_Array = Nothing
        Me.ctlNSEAuctionMarketWatch.MW_Rows_Array = Nothing
        Me.ctlNSEAuctionMarketWatch.MWData_2D_Array = Nothing
        Me.ctlNSEAuctionMarketWatch.Name = "ctlNSEAuctionMarketWatch"
        Me.ctlNSEAuctionMarketWatch.ReqCommaInMWValues = False
        Me.ctlNSEAuctionMarketWatch.SearchColumn = Nothing
        Me.ctlNSEAuctionMarketWatch.Size = New System.Drawing.Size(786, 228)
        Me.ctlNSEAuctionMarketWatch.StopAllChangeEffect = False
        Me.ctlNSEAuctionMarketWatch.StopBackGroundBorderFill = False
        Me.ctlNSEAuctionMarketWatch.StopBackGroundFill = False
        Me.ctlNSEAuctionMarketWatch.StopForeGroundBorederFill = False
        Me.ctlNSEAuctionMarketWatch.StopForeGroundFill = False
        Me.ctlNSEAuctionMarketWatch.StopForeGroundFontFill = False
        Me.ctlNSEAuctionMarketWatch.TabIndex = 0
        '
        'frmNSEAuctionMarketWatch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(786, 250)
        Me.Controls.Add(Me.ctlNSEAuctionMarketWatch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MyText = "ZALVITRO Indices"
        Me.Name = "frmNSEAuctionMarketWatch"
        Me.Text = "ZALVITRO Indices"
        Me.Controls.SetChildIndex(Me.ctlNSEAuctionMarketWatch, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
