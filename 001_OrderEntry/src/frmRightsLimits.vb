' Hosts the rights-and-limits panel ctlRightsLimits as an MDI child window. A list passed in
' through ListRightsLimits is stored and forwarded to the panel. On load, the panel is pointed at
' this form and takes its profile visibility from gblnProfiles. It is then set to add mode before
' CheckMode runs.
Imports UserConfiguration
Public Class frmRightsLimits
    Inherits GUI.cmpForm
    Private mstrCallerName As String
    Private mobjListRightsLimits As ListRightLimits

    Public Property GetCallerName() As String
        Get
            Return mstrCallerName
        End Get
        Set(ByVal Value As String)
            mstrCallerName = Value
        End Set
    End Property

    Public ReadOnly Property RightsLimits() As RightsLimits
        Get
            ' Hands back the hosted panel itself, so callers act on the live control.
            Return ctlRightsLimits
        End Get
    End Property

    Public WriteOnly Property ListRightsLimits() As ListRightLimits
        Set(ByVal Value As ListRightLimits)
            mobjListRightsLimits = Value
            ' The panel exists once the form is constructed, so setting this before Load still
            ' reaches it.
            ctlRightsLimits.ListRightLimits = mobjListRightsLimits
        End Set
    End Property

    Private Sub frmRightsLimits_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ctlRightsLimits.GetParentForm = Me
        ctlRightsLimits.IsMdiChild = True
        ctlRightsLimits.ProfileVisible = gblnProfiles
        ' Opened from its menu item, the panel starts a new user level limit as the list's Add does,
        ' the main window its caller.
        ctlRightsLimits.GetCallerName = "USER LEVEL"
        ctlRightsLimits.CallingForm = Me.MdiParent
        ctlRightsLimits.Id = Constants.General.ADD_MODE
        ' Runs last, after the caller, calling form and add mode are all in place.
        ctlRightsLimits.CheckMode()
    End Sub

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

    Private Sub ctlRightsLimits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlRightsLimits.Load

    End Sub
End Class
