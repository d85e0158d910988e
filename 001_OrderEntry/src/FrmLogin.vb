' Holds the login form's state: references to two password-change dialog forms, the controls laid
' out across the login, settings, forgot-password and connection-setting tabs, and a Windows Forms
' timer. As a partial class deriving from GUI.cmpForm, these fields are shared by every other
' partial declaration of frmLogin. Most controls are declared WithEvents, so any method with a
' Handles clause naming one is attached automatically whenever that field is assigned.
#Region "Namespace"

Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Threading
Imports GUI.UtilityFunctions

#End Region

Partial Public Class frmLogin
    Inherits GUI.cmpForm

#Region "Declaration"

    ''' <summary>
    ''' These are form-level fields, so a dialog reference stays reachable from any member of the
    ''' class between calls; each is Nothing until assigned.
    ''' </summary>
    Private mobjFrmChangePwd As frmChangePwd
    Private mobjFrmChangeTransPwd As frmChangeTransPwd

#End Region

#Region "Controls"

    ''' <summary>
    ''' Container that can own non-visual components so they are disposed together with it; it is
    ''' Nothing until created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new control detaches Handles-clause handlers
    ''' from the old instance and attaches them to the new one; setting it to Nothing leaves no
    ''' handler attached.
    ''' </summary>
    Friend WithEvents tabLogin As GUI.cmpTabPage
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnExit1 As GUI.cmpButton
    Friend WithEvents btnLogin As GUI.cmpButton
    Friend WithEvents pnlCopyright As System.Windows.Forms.Panel
    Friend WithEvents lblDeclaration As GUI.cmpLabel
    Friend WithEvents lblPowered As GUI.cmpLabel
    ''' <summary>
    ''' The transaction password sits in its own panel, apart from the user id and password panel,
    ''' so it can be shown, hidden or laid out on its own.
    ''' </summary>
    Friend WithEvents pnlTransactionPassword As System.Windows.Forms.Panel
    Friend WithEvents txtTranPassword As GUI.cmpTextbox
    Friend WithEvents lblTransPassword As GUI.cmpLabel
    Friend WithEvents pnlUserIdPassword As System.Windows.Forms.Panel
    Friend WithEvents txtUserId As GUI.cmpTextbox
    Friend WithEvents lblUserId As GUI.cmpLabel
    Friend WithEvents txtPassword As GUI.cmpTextbox
    Friend WithEvents lblPassword As GUI.cmpLabel
    Friend WithEvents pnlBrokerId As System.Windows.Forms.Panel
    Friend WithEvents txtBrokerId As GUI.cmpTextbox
    Friend WithEvents lblBrokerId As GUI.cmpLabel
    Friend WithEvents pnlImage As System.Windows.Forms.Panel
    Friend WithEvents CmpCheckboxZALRORO As GUI.cmpCheckbox
    Friend WithEvents CmpCheckboxClientmasterfull As GUI.cmpCheckbox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnl2FA As System.Windows.Forms.Panel
    Friend WithEvents tblPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Open2FAFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents picAuthenticationImage As System.Windows.Forms.PictureBox
    Friend WithEvents btnSelectImage As GUI.cmpButton
    Friend WithEvents lLGetAuthImageForUser As System.Windows.Forms.LinkLabel
    Friend WithEvents chkRetain As GUI.cmpCheckbox
    Friend WithEvents lblContectUs As GUI.cmpLabel
    ''' <summary>
    ''' The equity, derivative and currency segments each get the same set of controls: an enable
    ''' checkbox, plus a group holding multicast IP and port textboxes and an interface-IP combobox.
    ''' A change to one segment's settings usually needs the matching change in the other two.
    ''' </summary>
    Friend WithEvents tlpMulticastMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ckbEQMulticast As GUI.cmpCheckbox
    Friend WithEvents ckbDerivativeMulticast As GUI.cmpCheckbox
    Friend WithEvents ckbCurrencyMulticast As GUI.cmpCheckbox
    Friend WithEvents grpEQSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblEQMutlicastIP As GUI.cmpLabel
    Friend WithEvents lblEQMulticastPort As GUI.cmpLabel
    Friend WithEvents txtEQMulticastPort As GUI.cmpTextbox
    Friend WithEvents txtEQMulticastIP As GUI.cmpTextbox
    Friend WithEvents grpCurrMulticastSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtCurrMulticastPort As GUI.cmpTextbox
    Friend WithEvents lblCurrMulticastIP As GUI.cmpLabel
    Friend WithEvents lblCurrMulticastPort As GUI.cmpLabel
    Friend WithEvents txtCurrMulticastIP As GUI.cmpTextbox
    Friend WithEvents grpDerMutlicastSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDerMulticastPort As GUI.cmpTextbox
    Friend WithEvents lblDerMulticastIP As GUI.cmpLabel
    Friend WithEvents lblDerMulticastPort As GUI.cmpLabel
    Friend WithEvents txtDerMulticastIP As GUI.cmpTextbox
    Friend WithEvents btnUpdate As GUI.cmpButton
    Friend WithEvents lblEQInterfaceIP As GUI.cmpLabel
    Friend WithEvents cboEQInterfaceIP As GUI.cmpCombobox
    Friend WithEvents lblCurrInterfaceIP As GUI.cmpLabel
    Friend WithEvents cboCurrInterfaceIP As GUI.cmpCombobox
    Friend WithEvents lblDerInterfaceIP As GUI.cmpLabel
    Friend WithEvents cboDerInterfaceIP As GUI.cmpCombobox
    ''' <summary>
    ''' Client listen IP and port have textboxes only, with no interface combobox, unlike the three
    ''' multicast groups.
    ''' </summary>
    Friend WithEvents lblClientListenSetting As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblClientListenPort As GUI.cmpLabel
    Friend WithEvents lblClientListenIP As GUI.cmpLabel
    Friend WithEvents txtClientListenIP As GUI.cmpTextbox
    Friend WithEvents txtClientListenPort As GUI.cmpTextbox
    Friend WithEvents lblOnWeb As System.Windows.Forms.Label
    Friend WithEvents chkbscriptmaster As GUI.cmpCheckbox
    Friend WithEvents pnlLogin As GUI.cmpPanel
    Friend WithEvents sbpreleasedt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tabMain As GUI.cmpTabControl
    Friend WithEvents tabSettings As GUI.cmpTabPage
    Friend WithEvents tabForgotPassword As GUI.cmpTabPage
    Friend WithEvents btnSave As GUI.cmpButton
    ''' <summary>
    ''' This tab page hosts ctlConnectionSetting, so connection details are edited in that control
    ''' rather than in individual textboxes on this form.
    ''' </summary>
    Friend WithEvents tabViewConnectionSetting As GUI.cmpTabPage
    Friend WithEvents lblPasswordSend As System.Windows.Forms.Label
    Friend WithEvents lblEnterLoginId As System.Windows.Forms.Label
    Friend WithEvents btnFetch As GUI.cmpButton
    Friend WithEvents txtFPBackOfficeId As GUI.cmpTextbox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnexit3 As GUI.cmpButton
    Friend WithEvents ctlConnectionSetting As ConnectionSettings

#End Region

#Region "Constructor"


#End Region

#Region "Protected"


#Region "WndProc"


    
#End Region

#End Region

#Region "Methods"

    

#End Region


#Region "Variables"
    ''' <summary>
    ''' This timer is not WithEvents, so its Tick handler must be attached with AddHandler. Windows
    ''' Forms timers raise Tick on the UI thread, so the handler can update controls directly.
    ''' </summary>
    Private mobjTimer As System.Windows.Forms.Timer
#End Region

End Class
