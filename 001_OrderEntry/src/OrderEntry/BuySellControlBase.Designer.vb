Namespace OrderEntry
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BuySellControlBase
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuOrderEntry As System.Windows.Forms.ContextMenu
    Friend WithEvents mntBuy As System.Windows.Forms.MenuItem
    Friend WithEvents mntSell As System.Windows.Forms.MenuItem
    Friend WithEvents mntSeperator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mntAddCashOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mntAddDerivativeOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mntSeperator2 As System.Windows.Forms.MenuItem
    Friend WithEvents mntRemoveOrder As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mnuOrderEntry = New System.Windows.Forms.ContextMenu()
        Me.mntBuy = New System.Windows.Forms.MenuItem()
        Me.mntSell = New System.Windows.Forms.MenuItem()
        Me.mntSeperator1 = New System.Windows.Forms.MenuItem()
        Me.mntAddCashOrder = New System.Windows.Forms.MenuItem()
        Me.mntAddDerivativeOrder = New System.Windows.Forms.MenuItem()
        Me.mntSeperator2 = New System.Windows.Forms.MenuItem()
        Me.mntRemoveOrder = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'mnuOrderEntry
        '
        Me.mnuOrderEntry.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntBuy, Me.mntSell, Me.mntSeperator1, Me.mntAddCashOrder, Me.mntAddDerivativeOrder, Me.mntSeperator2, Me.mntRemoveOrder})
        '
        'mntBuy
        '
        Me.mntBuy.Index = 0
        Me.mntBuy.Text = "&Buy"
        '
        'mntSell
        '
        Me.mntSell.Index = 1
        Me.mntSell.Text = "&Sell"
        '
        'mntSeperator1
        '
        Me.mntSeperator1.Index = 2
        Me.mntSeperator1.Text = "-"
        '
        'mntAddCashOrder
        '
        Me.mntAddCashOrder.Index = 3
        Me.mntAddCashOrder.Text = "Add &Cash Order"
        '
        'mntAddDerivativeOrder
        '
        Me.mntAddDerivativeOrder.Index = 4
        Me.mntAddDerivativeOrder.Text = "Add &Derivative Order"
        '
        'mntSeperator2
        '
        Me.mntSeperator2.Index = 5
        Me.mntSeperator2.Text = "-"
        '
        'mntRemoveOrder
        '
        Me.mntRemoveOrder.Index = 6
        Me.mntRemoveOrder.Text = "&Remove Order"
        '
        'BuySellControlBase
        '
        Me.ContextMenu = Me.mnuOrderEntry
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "BuySellControlBase"
        Me.Size = New System.Drawing.Size(950, 128)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
