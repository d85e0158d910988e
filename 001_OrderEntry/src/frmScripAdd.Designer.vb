Partial Class frmScripAdd
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents ctlScriptAdd As ScripAddMultiLeggedDummy
    Friend WithEvents ctlScriptAddMulti As ScripAddMultiLeggedDummy
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScripAdd))
        Me.ctlScriptAdd = New ScripAddMultiLeggedDummy
        Me.ctlScriptAddMulti = New ScripAddMultiLeggedDummy
        Me.SuspendLayout()
        '
        'ctlScriptAdd
        '
        Me.ctlScriptAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintMajorGrade2R, Byte), Integer), CType(CType(modMDI.gintMajorGrade2G, Byte), Integer), CType(CType(modMDI.gintMajorGrade2B, Byte), Integer))
        Me.ctlScriptAdd.BussinessLogic = Nothing
        Me.ctlScriptAdd.Exchanges = CType(resources.GetObject("ctlScriptAdd.Exchanges"), System.Collections.ArrayList)
        Me.ctlScriptAdd.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctlScriptAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlScriptAdd.LegNames = CType(resources.GetObject("ctlScriptAdd.LegNames"), System.Collections.ArrayList)
        Me.ctlScriptAdd.Location = New System.Drawing.Point(0, 2)
        Me.ctlScriptAdd.Markets = CType(resources.GetObject("ctlScriptAdd.Markets"), System.Collections.ArrayList)
        Me.ctlScriptAdd.MarketWatchId = 0
        Me.ctlScriptAdd.Name = "ctlScriptAdd"
        Me.ctlScriptAdd.NumberOfLegs = 1
        Me.ctlScriptAdd.RowNo = 0
        Me.ctlScriptAdd.Size = New System.Drawing.Size(1600, 22)
        Me.ctlScriptAdd.SkipOverride = False
        Me.ctlScriptAdd.TabIndex = 2
        '
        'ctlScriptAddMulti
        '
        Me.ctlScriptAddMulti.BackColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintMajorGrade2R, Byte), Integer), CType(CType(modMDI.gintMajorGrade2G, Byte), Integer), CType(CType(modMDI.gintMajorGrade2B, Byte), Integer))
        Me.ctlScriptAddMulti.BussinessLogic = Nothing
        Me.ctlScriptAddMulti.Exchanges = CType(resources.GetObject("ctlScriptAddMulti.Exchanges"), System.Collections.ArrayList)
        Me.ctlScriptAddMulti.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctlScriptAddMulti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlScriptAddMulti.LegNames = CType(resources.GetObject("ctlScriptAddMulti.LegNames"), System.Collections.ArrayList)
        Me.ctlScriptAddMulti.Location = New System.Drawing.Point(0, 2)
        Me.ctlScriptAddMulti.Markets = CType(resources.GetObject("ctlScriptAddMulti.Markets"), System.Collections.ArrayList)
        Me.ctlScriptAddMulti.MarketWatchId = 0
        Me.ctlScriptAddMulti.Name = "ctlScriptAddMulti"
        Me.ctlScriptAddMulti.NumberOfLegs = 1
        Me.ctlScriptAddMulti.RowNo = 0
        Me.ctlScriptAddMulti.Size = New System.Drawing.Size(1600, 22)
        Me.ctlScriptAddMulti.SkipOverride = False
        Me.ctlScriptAddMulti.TabIndex = 2
        Me.ctlScriptAddMulti.Visible = False
        '
        'frmScripAdd
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintMinorR, Byte), Integer), CType(CType(modMDI.gintMinorG, Byte), Integer), CType(CType(modMDI.gintMinorB, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1600, 21)
        Me.Controls.Add(Me.ctlScriptAdd)
        Me.Controls.Add(Me.ctlScriptAddMulti)
        Me.Font = New System.Drawing.Font("Verdana", 7.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScripAdd"
        Me.ResumeLayout(False)

    End Sub

End Class
