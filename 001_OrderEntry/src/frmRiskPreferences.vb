' Hosts the risk-preferences panel ctlRiskPreferences as an MDI child window. A list given through
' ListRiskPreferences is stored and forwarded to the panel. Load only links the panel to this form
' and sets profile visibility, with no mode or CheckMode call.
Imports UserConfiguration
Public Class frmRiskPreferences
    Inherits GUI.cmpForm
    Private mstrCallerName As String
    Private mobjListRiskPreferences As ListRiskPreferences

    Public Property GetCallerName() As String
        Get
            Return mstrCallerName
        End Get
        Set(ByVal Value As String)
            mstrCallerName = Value
        End Set
    End Property

    Public ReadOnly Property RiskPreferences() As RiskPreferences
        Get
            Return ctlRiskPreferences
        End Get
    End Property

    Public WriteOnly Property ListRiskPreferences() As ListRiskPreferences
        Set(ByVal Value As ListRiskPreferences)
            mobjListRiskPreferences = Value
            ' Forwarded at once, so it applies even when set before the form loads.
            ctlRiskPreferences.ListRiskPreferences = mobjListRiskPreferences
        End Set
    End Property

    Private Sub frmRiskPreferences_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ctlRiskPreferences.GetParentForm = Me
        ctlRiskPreferences.IsMdiChild = True
        ctlRiskPreferences.ProfileVisible = gblnProfiles
    End Sub

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

End Class
