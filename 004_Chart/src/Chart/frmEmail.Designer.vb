Namespace Chart
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmail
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
    Friend WithEvents lblToAdd As System.Windows.Forms.Label
    Friend WithEvents lblBody As System.Windows.Forms.Label
    Friend WithEvents txtBody As System.Windows.Forms.RichTextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtToEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblLine As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEmail))
        Me.lblToAdd = New System.Windows.Forms.Label()
        Me.lblBody = New System.Windows.Forms.Label()
        Me.txtBody = New System.Windows.Forms.RichTextBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtToEmail = New System.Windows.Forms.TextBox()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblToAdd
        '
        Me.lblToAdd.Location = New System.Drawing.Point(8, 10)
        Me.lblToAdd.Name = "lblToAdd"
        Me.lblToAdd.Size = New System.Drawing.Size(111, 23)
        Me.lblToAdd.TabIndex = 0
        Me.lblToAdd.Text = "Recipient's Email ID :"
        '
        'lblBody
        '
        Me.lblBody.Location = New System.Drawing.Point(8, 37)
        Me.lblBody.Name = "lblBody"
        Me.lblBody.Size = New System.Drawing.Size(40, 16)
        Me.lblBody.TabIndex = 1
        Me.lblBody.Text = "Body :"
        '
        'txtBody
        '
        Me.txtBody.Location = New System.Drawing.Point(8, 56)
        Me.txtBody.Name = "txtBody"
        Me.txtBody.Size = New System.Drawing.Size(328, 112)
        Me.txtBody.TabIndex = 2
        Me.txtBody.Text = ""
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(180, 174)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.TabIndex = 3
        Me.btnSend.Text = "Send Email"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(261, 174)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'txtToEmail
        '
        Me.txtToEmail.Location = New System.Drawing.Point(116, 10)
        Me.txtToEmail.Multiline = True
        Me.txtToEmail.Name = "txtToEmail"
        Me.txtToEmail.Size = New System.Drawing.Size(220, 20)
        Me.txtToEmail.TabIndex = 5
        Me.txtToEmail.Text = ""
        '
        'lblLine
        '
        Me.lblLine.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine.Location = New System.Drawing.Point(114, 32)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(208, 14)
        Me.lblLine.TabIndex = 6
        Me.lblLine.Text = "Enter Comma( ; ) Separated Email ID's"
        '
        'frmEmail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(344, 197)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.txtToEmail)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.txtBody)
        Me.Controls.Add(Me.lblBody)
        Me.Controls.Add(Me.lblToAdd)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Email Parameters"
        Me.ResumeLayout(False)

    End Sub


End Class
End Namespace
