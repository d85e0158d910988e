Imports GUI

Namespace Portfolio
Partial Class frmListSpotPrice
    Inherits cmpForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlInheritedList As InheritedList.InheritedList

    Friend WithEvents btnRefresh As GUI.cmpButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Size = New System.Drawing.Size(399, 21)
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = True
        Me.ctlInheritedList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(247, 247, 247)
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = False
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = False
        Me.ctlInheritedList.Size = New System.Drawing.Size(400, 127)
        Me.ctlInheritedList.TabIndex = 3
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(320, 136)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(60, 18)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "&Refresh"
        '
        'frmListSpotPrice
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(399, 180)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.MyText = "List Spot Price"
        Me.Name = "frmListSpotPrice"
        Me.Text = "List Spot Price"
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
