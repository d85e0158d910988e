' Constructs the form: it sets OddLotPosition to 41 before InitializeComponent runs inside
' suspended layout, then hides the status strip. The fields hold a lock object, a fresh
' CashOrderInfo, integers and a string for each form instance.
Partial Public Class FrmOddLot
    Inherits GUI.cmpForm

#Region "Partial Class special variables"

    Private lobjdisplaylock As Object = New Object
    Private mobjCashOrderInfo As OrderEntry.CashOrderInfo = New OrderEntry.CashOrderInfo
    Private mintOddLotPosition As Integer

    Private mintCashOrderID As Integer
    Dim selectedMenuItem As String

#End Region

    Public Sub New()

        MyBase.New()

        Me.OddLotPosition = 41

        Me.SuspendLayout()
        InitializeComponent()
        Me.ResumeLayout()
        sbarStatusStrip.Visible = False

    End Sub

End Class
