Partial Class frmSearchGroups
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtGroup As GUI.cmpTextbox
    Friend WithEvents lstGroups As System.Windows.Forms.ListBox
    Friend WithEvents btnSearch As GUI.cmpButton
    Friend WithEvents btnOk As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtGroup = New GUI.cmpTextbox(Me.components)
        Me.lstGroups = New System.Windows.Forms.ListBox
        Me.btnSearch = New GUI.cmpButton(Me.components)
        Me.btnOk = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 207)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(192, 22)
        '
        'txtGroup
        '
        Me.txtGroup.BackColor = System.Drawing.Color.White
        Me.txtGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGroup.Location = New System.Drawing.Point(8, 8)
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.Size = New System.Drawing.Size(96, 20)
        Me.txtGroup.TabIndex = 1
        Me.txtGroup.Text = ""
        '
        'lstGroups
        '
        Me.lstGroups.Location = New System.Drawing.Point(8, 32)
        Me.lstGroups.Name = "lstGroups"
        Me.lstGroups.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGroups.Size = New System.Drawing.Size(176, 147)
        Me.lstGroups.TabIndex = 3
        '
        'btnSearch
        '
        Me.btnSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearch.Location = New System.Drawing.Point(112, 8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.OverrideForeColor = False
        Me.btnSearch.Size = New System.Drawing.Size(72, 20)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "Search"
        '
        'btnOk
        '
        Me.btnOk.ChangeBackGroundImageAtRunTime = False
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOk.Location = New System.Drawing.Point(32, 184)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.OverrideForeColor = False
        Me.btnOk.Size = New System.Drawing.Size(56, 20)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(96, 184)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(56, 20)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmSearchGroups
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(192, 229)
        Me.Controls.Add(Me.txtGroup)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lstGroups)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_OpenInTab = False
        Me.MyText = "SearchGroups"
        Me.Name = "frmSearchGroups"
        Me.Text = "SearchGroups"
        Me.Controls.SetChildIndex(Me.lstGroups, 0)
        Me.Controls.SetChildIndex(Me.btnSearch, 0)
        Me.Controls.SetChildIndex(Me.btnOk, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtGroup, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
