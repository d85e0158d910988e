' Holds one display field of an exchange's market: its label text, current and default values,
' positions, sizes and visibility, plus a ValueChanged event that listeners can use to refresh
' when the value changes.
Option Explicit On
Imports System.Data.SqlClient

Public Class MBPFieldData
    Public BroadcastPosition As Int32
    Public DisplayText As String

    Public Event ValueChanged()
    Private mstrDisplayValue As String = ""
    Public Property DisplayValue() As String
        Get
            Return mstrDisplayValue
        End Get
        Set(ByVal Value As String)
            ' Null, empty or whitespace-only values are ignored silently and raise no event, so
            ' the current value can't be blanked through this property.
            If Not Value Is Nothing AndAlso Value.Trim.Length > 0 Then
                mstrDisplayValue = Value
                RaiseEvent ValueChanged()
            End If
        End Set
    End Property
    Public DefaultDisplayValue As String = ""
    Public ExchangeId As Int32
    Public MarketId As Int32
    Public ActualPosition As Int32
    Public LabelSize As System.Drawing.Size
    Public ControlSize As System.Drawing.Size
    Public Visible As Boolean

    Public Sub New(ByVal pintBroadcastPosition As Int32, ByVal pstrDisplayText As String, ByVal pstrDisplayValue As String, ByVal pstrDefaultDisplayValue As String, ByVal pintExchangeId As Int32, ByVal pintMarketId As Int32, ByVal pintActualPosition As Int32, ByVal pobjLabelSize As System.Drawing.Size, ByVal pobjControlSize As System.Drawing.Size, ByVal pblnVisible As Boolean)
        BroadcastPosition = pintBroadcastPosition
        DisplayText = pstrDisplayText
        ' The constructor writes the backing field directly, so no ValueChanged is raised during
        ' construction; a Nothing argument keeps the empty-string default.
        If Not pstrDisplayValue Is Nothing Then mstrDisplayValue = pstrDisplayValue
        If Not pstrDefaultDisplayValue Is Nothing Then DefaultDisplayValue = pstrDefaultDisplayValue
        ExchangeId = pintExchangeId
        MarketId = pintMarketId
        ActualPosition = pintActualPosition
        LabelSize = pobjLabelSize
        ControlSize = pobjControlSize
        Visible = pblnVisible
    End Sub
    Public Sub ResetValueToDefault()
        ' Unlike the DisplayValue setter, this always raises ValueChanged and assigns the default
        ' even when it is blank.
        mstrDisplayValue = DefaultDisplayValue
        RaiseEvent ValueChanged()
    End Sub
End Class
