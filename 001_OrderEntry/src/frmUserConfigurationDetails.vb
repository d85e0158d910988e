' Hosts the user configuration details control, handing it the configuration list set on this form
' plus the shared stock-data and business-logic objects when the form loads.
Imports GUI
Public Class frmUserConfigurationDetails
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Held only until Load passes it to the control, so the property must be set before the form
    ''' is shown.
    ''' </summary>
    Private mobjListUserConfiguration As UserConfiguration.ListUserConfiguration

    ''' <summary>
    '''  sets the ListUserConfiguration for the form
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ListUserConfiguration() As UserConfiguration.ListUserConfiguration
        Set(ByVal Value As UserConfiguration.ListUserConfiguration)
            mobjListUserConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' Closing the parent form.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

    Private Sub frmUserConfigurationDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ctlUserConfigurationDetails.GetParentForm = Me
        ctlUserConfigurationDetails.GetDataFromServer = gobjGetDataForStocks
        ctlUserConfigurationDetails.BusinessLayer = gobjBusinessLogic
        ctlUserConfigurationDetails.IsMdiChild = True
        ctlUserConfigurationDetails.ListUserConfiguration = mobjListUserConfiguration
    End Sub

End Class
