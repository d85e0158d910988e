Partial Class frmUserRoles
    Inherits GUI.cmpForm

    Friend WithEvents btnSaveRoleActions As GUI.cmpButton
    Friend WithEvents btnCancelRole As GUI.cmpButton
    Friend WithEvents tapUserActions As GUI.cmpTabPage
    Friend WithEvents txtUserBackOfficeId As GUI.cmpTextbox
    Friend WithEvents lstUserActions As System.Windows.Forms.ListView
    Friend WithEvents btnAddAllowUserActions As GUI.cmpButton
    Friend WithEvents btnAddAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemAllowUserActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowUserActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowUserActions As GUI.cmpButton
    Friend WithEvents btnCancelUserActions As GUI.cmpButton
    Friend WithEvents btnSaveUserActions As GUI.cmpButton
    Friend WithEvents pnlRoles As GUI.cmpPanel
    Friend WithEvents txtRole As GUI.cmpTextbox
    Friend WithEvents btnFindRoles As GUI.cmpButton
    Friend WithEvents lblRole As GUI.cmpLabel
    Friend WithEvents btnGetRoles As GUI.cmpButton
    Friend WithEvents txtUserRole As GUI.cmpTextbox
    Friend WithEvents lblUserRole As GUI.cmpLabel
    Friend WithEvents btnUserSearch As GUI.cmpButton
    Friend WithEvents btnGetUserActionDetails As GUI.cmpButton
    Friend WithEvents tabUserRolesActions As GUI.cmpTabControl
    Friend WithEvents tapUserRoles As GUI.cmpTabPage
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblUSBackOfficeId As GUI.cmpLabel
    Friend WithEvents txtSelectRole As GUI.cmpTextbox
    Friend WithEvents lblSelectRole As GUI.cmpLabel
    Friend WithEvents lblUserId As GUI.cmpLabel
    Friend WithEvents TapRoles As GUI.cmpTabPage
    Friend WithEvents pnlActionGrantList As System.Windows.Forms.Panel
    Friend WithEvents pnlAddRemove As System.Windows.Forms.Panel
    Friend WithEvents pnlSaveCancel As System.Windows.Forms.Panel
    Friend WithEvents pnlUserActions As System.Windows.Forms.Panel
    Friend WithEvents txtRoleName As GUI.cmpTextbox
    Friend WithEvents lblRoleName As GUI.cmpLabel
    Friend WithEvents lstDisAllowedUserActions As System.Windows.Forms.ListView
    Friend WithEvents lstAllowedUserActions As System.Windows.Forms.ListView

End Class
