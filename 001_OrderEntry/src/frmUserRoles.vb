Partial Public Class frmUserRoles
    Inherits GUI.cmpForm

    ' Private Members
    Private mobjFrmUserSearch As New Search.frmUserSearch
    ''' <summary>
    ''' Holds designer-created components that need disposing with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnRemAllowAction As GUI.cmpButton
    Friend WithEvents btnAddAllowAction As GUI.cmpButton
    Friend WithEvents btnAddAllowActions As GUI.cmpButton
    Friend WithEvents btnGetRoleDetails As GUI.cmpButton
    Friend WithEvents btnRemAllAllowActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowActions As GUI.cmpButton
    Friend WithEvents btnAddRole As GUI.cmpButton
    Friend WithEvents btnEditRole As GUI.cmpButton
    Friend WithEvents btnDeleteRole As GUI.cmpButton
    Friend WithEvents lstRoles As System.Windows.Forms.ListView
    Friend WithEvents lstDisAllowedActions As System.Windows.Forms.ListView
    Friend WithEvents lstAllowedActions As System.Windows.Forms.ListView
    Friend WithEvents lstActions As System.Windows.Forms.ListView
    Friend WithEvents btnCancelUserRoles As GUI.cmpButton
    Friend WithEvents lstUserRoles As System.Windows.Forms.ListView
    Friend WithEvents btnAddAssignRoles As GUI.cmpButton
    Friend WithEvents btnAddAssignRole As GUI.cmpButton
    Friend WithEvents btnRemAssignedRole As GUI.cmpButton
    Friend WithEvents btnRemAssignedRoles As GUI.cmpButton
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents btnGetUserRoleDetails As GUI.cmpButton
    Friend WithEvents lstAssignedUserRoles As System.Windows.Forms.ListView
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents btnSaveUserRoles As GUI.cmpButton

    ''' <summary>
    ''' Microsoft.VisualBasic.Collection indexes from 1, not 0, and its string keys must be unique,
    ''' so adding a duplicate key raises an error.
    ''' </summary>
    Private mobjActionCollection As Microsoft.VisualBasic.Collection 'All users action details.
    Private mobjUserActionCollection As Microsoft.VisualBasic.Collection 'All actions really allowed or disallowed for user.
    Private mobjRoleActionCollection As Microsoft.VisualBasic.Collection 'All actions really allowed or disallowed for role.
    Private mobjRoleIdCollection As Microsoft.VisualBasic.Collection 'To store role ids for case Assignroles.
    Private mobjRecordHelper As RecordSplitter.RecordHelper 'Used to parse the records.
    Private mobjEditRole As Role ' Role object used to Edit and archive roles
    Private mstrButtonName As String ' used to check weather user has clicked in AllowAction button of DisallowAction button
    Private mstrUAUserId As String 'Used to catch the user id for user actions tab.
    Private mstrURUserId As String 'Used to catch the user id for user roles tab.

    ''' <summary>
    ''' Custom setup runs after InitializeComponent, so the controls the designer creates already
    ''' exist if it uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    ''' <summary>
    ''' Disposing is True only for an explicit Dispose call; on the finalizer path other managed
    ''' objects must not be touched, so the container is released only here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container can stay Nothing when the designer has no components that need it, so
            ' it is checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form releases its own handle and resources, so it is called on both paths,
        ' after this form's container.
        MyBase.Dispose(disposing)
    End Sub

End Class
