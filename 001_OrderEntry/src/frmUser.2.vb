' Holds the form's per-instance state plus its construction and disposal: a record id, a search
' form created with each instance, an 18-slot id array, two product labels and forty Long flag
' values. The constructor runs designer setup before custom setup, and Dispose releases the
' component container before the base class disposes.
Imports Utilities.DateConvertor
Imports System.collections.generic
Imports CommonFunctions
Imports Constants
Imports CustomGrid
Imports GUI.cmpGridColumn
Imports Login.KeyPressEventArgs
Imports GUI.cmpTextBoxNumeric
Imports GUI.clsb2bUtils.SubBrokerWiseRemark
Imports BOW2.Constants.TradeCodesNames
Imports GUI
Imports ObjectListView

Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region "User Defined Variables"

    Private mlngId As Long = -1
    ''' <summary>
    ''' Created as a field initializer, so it exists before the constructor body runs.
    ''' </summary>
    Dim mobjFrmUserSearch As New Search.frmUserSearch
    ''' <summary>
    ''' Upper bound 17 gives 18 slots, indices 0 to 17.
    ''' </summary>
    Dim marrIds(17) As String
    Private Product() As String = {"IntraDay", "Delivery/CNC"}
    ''' <summary>
    ''' Flags run 0 to 39 in blocks of five per segment, each ordered deposit, adhoc deposit, manual
    ''' collateral, other deposit, CFS, so a value is block times five plus position; for example
    ''' currency option manual collateral is 4 * 5 + 2 = 22.
    ''' </summary>
    Private FLAG_EQ_DEPOSIT As Long = 0
    Private FLAG_EQ_ADHOC_DEPOSIT As Long = 1
    Private FLAG_EQ_MANUAL_COLLATERAL As Long = 2
    Private FLAG_EQ_OTHER_DEPOSIT As Long = 3
    Private FLAG_EQ_CFS As Long = 4


    Private FLAG_EQ_DER_FUT_DEPOSIT As Long = 5
    Private FLAG_EQ_DER_FUT_ADHOC_DEPOSIT As Long = 6
    Private FLAG_EQ_DER_FUT_MANUAL_COLLATERAL As Long = 7
    Private FLAG_EQ_DER_FUT_OTHER_DEPOSIT As Long = 8
    Private FLAG_EQ_DER_FUT_CFS As Long = 9


    Private FLAG_EQ_DER_OPT_DEPOSIT As Long = 10
    Private FLAG_EQ_DER_OPT_ADHOC_DEPOSIT As Long = 11
    Private FLAG_EQ_DER_OPT_MANUAL_COLLATERAL As Long = 12
    Private FLAG_EQ_DER_OPT_OTHER_DEPOSIT As Long = 13
    Private FLAG_EQ_DER_OPT_CFS As Long = 14


    Private FLAG_CUR_DER_FUT_DEPOSIT As Long = 15
    Private FLAG_CUR_DER_FUT_ADHOC_DEPOSIT As Long = 16
    Private FLAG_CUR_DER_FUT_MANUAL_COLLATERAL As Long = 17
    Private FLAG_CUR_DER_FUT_OTHER_DEPOSIT As Long = 18
    Private FLAG_CUR_DER_FUT_CFS As Long = 19

    Private FLAG_CUR_DER_OPT_DEPOSIT As Long = 20
    Private FLAG_CUR_DER_OPT_ADHOC_DEPOSIT As Long = 21
    Private FLAG_CUR_DER_OPT_MANUAL_COLLATERAL As Long = 22
    Private FLAG_CUR_DER_OPT_OTHER_DEPOSIT As Long = 23
    Private FLAG_CUR_DER_OPT_CFS As Long = 24

    Private FLAG_COM_DER_FUT_DEPOSIT As Long = 25
    Private FLAG_COM_DER_FUT_ADHOC_DEPOSIT As Long = 26
    Private FLAG_COM_DER_FUT_MANUAL_COLLATERAL As Long = 27
    Private FLAG_COM_DER_FUT_OTHER_DEPOSIT As Long = 28
    Private FLAG_COM_DER_FUT_CFS As Long = 29

    Private FLAG_COM_DER_OPT_DEPOSIT As Long = 30
    Private FLAG_COM_DER_OPT_ADHOC_DEPOSIT As Long = 31
    Private FLAG_COM_DER_OPT_MANUAL_COLLATERAL As Long = 32
    Private FLAG_COM_DER_OPT_OTHER_DEPOSIT As Long = 33
    Private FLAG_COM_DER_OPT_CFS As Long = 34

    Private FLAG_OTHERS_SEG_DEPOSIT As Long = 35
    Private FLAG_OTHERS_SEG_ADHOC_DEPOSIT As Long = 36
    Private FLAG_OTHERS_SEG_MANUAL_COLLATERAL As Long = 37
    Private FLAG_OTHERS_SEG_OTHER_DEPOSIT As Long = 38
    Private FLAG_OTHERS_SEG_CFS As Long = 39

    Private ValDepositPreference_Del As Long = 0

    Private gDepositFlag As Boolean = False

#End Region

    ''' <summary>
    ''' Designer setup runs first, so the custom step finds the designer-created controls already in
    ''' place.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The null check lets disposal pass when no component container was created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both the disposing and finalizer paths.
        MyBase.Dispose(disposing)
    End Sub

End Class
