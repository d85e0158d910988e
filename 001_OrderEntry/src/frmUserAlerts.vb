' Holds the fields, an event and control references for a form derived from GUI.cmpForm, and
' defines how that form is built and torn down. Construction runs two setup routines in a fixed
' order, and disposal releases the components container before handing off to the base form.
Imports Microsoft.VisualBasic.FileIO
Imports RecordSplitter

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Data Members"
    Private mobjRecordHelper As RecordHelper
    Private mobjControlNames As Hashtable
    Private mobjSelectedPriceTypes As Hashtable
    Private mobjAssignedPriceTypes As Hashtable
    'Form to Listout the User Alerts
    Private mobjFrmListUserAlerts As frmListUserAlerts
    Private mlngId As Long
    Private mobjRH As RecordHelper
    Private mstrIndexName As String
    ' UADCOUNT labels for controls in the group box
    Private Const UADCOUNT As Int32 = 0
    Private mstrUserId As String
#End Region

#Region "Controls"

    'Add text boxes for Token and NSE Token
    Friend WithEvents pnlIndices As GUI.cmpPanel
    Friend WithEvents txtUAToken As System.Windows.Forms.TextBox
    Friend WithEvents txtUANSEToken As System.Windows.Forms.TextBox
#End Region

    Private mstrUSLoginId As String

    ' Public Event to notify other forms about Alert saving
    Public Event AlertSaved As AlertSavedEventHandler

    ''' <summary>
    ''' Container for the form's components; it can be Nothing, which is why Dispose checks it
    ''' before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region "Constructors"

    ''' <summary>
    ''' Runs the designer setup first and the custom setup second; keep that order when adding
    ''' initialization, since the custom routine runs against whatever the designer call has already
    ''' built.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeComponentCustom()
    End Sub

#End Region

    'Overrides the Dispose Method
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only a True disposing argument releases the components container; on a False call, such
        ' as from a finalizer, other managed objects may already be finalized and must not be
        ' touched.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called whichever way disposing is set, so the base form always gets to release its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblUAExchange As GUI.cmpLabel
    Friend WithEvents lblUAMarket As GUI.cmpLabel

    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents cboLTP As GUI.cmpCombobox
    Friend WithEvents cboMBPBuy As GUI.cmpCombobox
    Friend WithEvents cboMBPSell As GUI.cmpCombobox
    Friend WithEvents cboTradeVolume As GUI.cmpCombobox
    Friend WithEvents txtMBPBuy As GUI.cmpTextbox
    Friend WithEvents txtMBPSell As GUI.cmpTextbox
    Friend WithEvents txtLTP As GUI.cmpTextbox
    Friend WithEvents txtTradeVolume As GUI.cmpTextbox
    Friend WithEvents txtLowerCircuit As GUI.cmpTextbox
    Friend WithEvents txtUpperCircuit As GUI.cmpTextbox
    Friend WithEvents pnlSecurityAlert As GUI.cmpPanel
    Friend WithEvents lblCount As GUI.cmpLabel
    Friend WithEvents lblInterval As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblValidUpTo As GUI.cmpLabel
    Friend WithEvents cboUAEXID As GUI.cmpCombobox
    Friend WithEvents cboUASegmentId As GUI.cmpCombobox
    Friend WithEvents dtpUAValidUpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboUAInterval As GUI.cmpCombobox
    Friend WithEvents txtUACount As GUI.cmpTextbox
    Friend WithEvents lblIndices As GUI.cmpLabel
    Friend WithEvents rbnUASecurity As GUI.cmpRadioButton
    Friend WithEvents rbnUAIndex As GUI.cmpRadioButton
    Friend WithEvents pnlIndexAlert As GUI.cmpPanel
    Friend WithEvents chkLTP As GUI.cmpCheckbox
    Friend WithEvents chkMBPBuy As GUI.cmpCheckbox

    Private mstrFirstPart As String
    Private mstrLastPart As String
End Class
