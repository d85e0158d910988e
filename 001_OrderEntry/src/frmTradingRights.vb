''' <summary>
''' Hosts a trading-rights control as an MDI child; the caller must set ListTradingRights before the
''' form loads, because Load passes that stored list to the control and then sets its profile
''' visibility from gblnProfiles.
''' </summary>
Public Class frmTradingRights

    Private mobjListTradingRights As UserConfiguration.ListTradingRights

    Private Sub frmTradingRights_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ctlTradingRights.GetParentForm = Me
        ctlTradingRights.IsMdiChild = True

        ctlTradingRights.ListTradingRights = mobjListTradingRights

        '//Set profile Visiiblity to True if ProfileKey Menu is True
        ctlTradingRights.ListTradingRights.ProfileVisible = gblnProfiles

    End Sub

    Public ReadOnly Property TradingRightsControl() As UserConfiguration.TradingRights
        Get
            Return ctlTradingRights
        End Get
    End Property

    Public WriteOnly Property ListTradingRights() As UserConfiguration.ListTradingRights
        Set(ByVal Value As UserConfiguration.ListTradingRights)
            ' The list is only stored here and reaches the control in Load, so setting it after
            ' Load does not change the list the control holds.
            mobjListTradingRights = Value
        End Set
    End Property

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub


End Class
