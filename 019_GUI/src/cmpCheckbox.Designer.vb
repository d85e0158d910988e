Option Strict Off
Option Explicit On

Partial Class cmpCheckbox
    Inherits CheckBox

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'cmpCheckbox
        '
        Me.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))

        Me.ForeColor = Color.FromArgb(GUImodMDI.gintFontR, GUImodMDI.gintFontG, GUImodMDI.gintFontB)

    End Sub

End Class
