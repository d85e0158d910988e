' Holds one part of a profile form built on GUI.cmpForm: add and edit flags, the current profile's
' id and name, a RecordHelper, and the controls for a profile list, a search panel with find and
' detail buttons, and a user configuration panel.
Imports RecordSplitter


Partial Public Class frmProfile
    Inherits GUI.cmpForm

    '--------------------------------DECLARATIONS------------------------------------
    Private flgAdd As Boolean
    Private flgEdit As Boolean
    Private mstrProfileId As String
    Private mobjRecordHelper As RecordHelper
    Private mstrProfileName As String


#Region " COMPONENTS "

#End Region

    ''' <summary>
    ''' The designer setup runs before the custom setup, so the controls declared below already
    ''' exist when the custom step runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit dispose releases the component container; a finalizer call (disposing
        ' False) leaves managed components alone, and the base form is disposed either way.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents lstProfiles As System.Windows.Forms.ListView
    Friend WithEvents pnlProfileSearch As GUI.cmpPanel
    Friend WithEvents pnlProfileActions As GUI.cmpPanel
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnGetProfileDetails As GUI.cmpButton
    Friend WithEvents btnFindProfiles As GUI.cmpButton
    Friend WithEvents lblProfileName As GUI.cmpLabel
    Friend WithEvents txtProfileName As GUI.cmpTextbox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents pnlUserConfiguration As GUI.cmpPanel
    Friend WithEvents ctlUserConfigurationDetails As UserConfiguration.UserConfigurationDetails
    Friend WithEvents CmpCheckbox1 As GUI.cmpCheckbox
    Friend WithEvents CmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpTextbox3 As GUI.cmpTextbox
    Friend WithEvents CmpCheckbox2 As GUI.cmpCheckbox
    Friend WithEvents useraction As GUI.cmpGroupBox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpTextbox4 As GUI.cmpTextbox
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpTextbox5 As GUI.cmpTextbox
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
End Class
