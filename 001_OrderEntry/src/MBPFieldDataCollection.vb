' Holds the MBPFieldData of one market under two keys: the inherited table is keyed by broadcast
' position and a private table is keyed by actual position. Add, the Item setter, Remove and Clear
' write to both tables, while MinActualPosition and MaxActualPosition track the range of actual
' positions in use. An empty collection reports a minimum of 100 and a maximum of 0.
Option Explicit On
Imports System.Data.SqlClient
Imports System.ComponentModel

Public Class MBPFieldDataCollection
    Inherits Hashtable

    'BroadcastPosition, MBPFieldData
    Private mobjDataInActualPosition As New Hashtable  'ActualPosition, MBPFieldData
    ''' <summary>
    ''' These are starting values: any position below 100 lowers the minimum and any position above
    ''' 0 raises the maximum.
    ''' </summary>
    Private mintMinActualPosition As Int32 = 100
    Private mintMaxActualPosition As Int32 = 0
    Private mintExchangeId As Int32
    Private mintMarketId As Int32

    Public Sub New(ByVal pintExchangeId As Int32, ByVal pintMarketId As Int32)
        mintExchangeId = pintExchangeId
        mintMarketId = pintMarketId
    End Sub
    Public ReadOnly Property MinActualPosition() As Int32
        Get
            Return mintMinActualPosition
        End Get
    End Property
    Public ReadOnly Property MaxActualPosition() As Int32
        Get
            Return mintMaxActualPosition
        End Get
    End Property
    Public Sub Add(ByVal pintKeyAsBroadcastPosition As Int32, ByVal value As MBPFieldData)
        If value.ActualPosition < mintMinActualPosition Then mintMinActualPosition = value.ActualPosition
        If value.ActualPosition > mintMaxActualPosition Then mintMaxActualPosition = value.ActualPosition

        ' The actual-position table is written first, so a duplicate actual position throws here
        ' before the broadcast table is touched.
        mobjDataInActualPosition.Add(value.ActualPosition, value)
        Try
            MyBase.Add(pintKeyAsBroadcastPosition, value)
        Catch
            ' A duplicate broadcast position makes the base Add throw, so the actual-position
            ' entry just added is removed before rethrowing, leaving the two tables matching.
            mobjDataInActualPosition.Remove(value.ActualPosition)
            Throw
        End Try
    End Sub
    Public Shadows Default Property Item(ByVal pintKeyAsBroadcastPosition As Int32) As MBPFieldData
        Get
            Return CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData)
        End Get
        Set(ByVal Value As MBPFieldData)
            ' Writes both the broadcast-position and actual-position tables.
            If MyBase.Contains(pintKeyAsBroadcastPosition) Then mobjDataInActualPosition.Remove(CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData).ActualPosition)
            mobjDataInActualPosition.Item(Value.ActualPosition) = Value
            MyBase.Item(pintKeyAsBroadcastPosition) = Value
        End Set
    End Property
    Public Shadows Function Contains(ByVal pintKeyAsBroadcastPosition As Int32) As Boolean
        Return MyBase.Contains(pintKeyAsBroadcastPosition)
    End Function
    Public Shadows ReadOnly Property Values() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property
    Public Shadows Sub Remove(ByVal pintKeyAsBroadcastPosition As Int32)
        ' The key must exist, because the stored field's ActualPosition is read to find its entry
        ' in the second table.
        mobjDataInActualPosition.Remove(CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData).ActualPosition)
        MyBase.Remove(pintKeyAsBroadcastPosition)
        ResetActualPositionRange()
    End Sub
    Private Sub ResetActualPositionRange()
        mintMinActualPosition = 100
        mintMaxActualPosition = 0
        ' Rebuilds the range from scratch: with positions 3 and 7, removing 3 gives a minimum of 7
        ' and a maximum of 7.
        For Each objField As MBPFieldData In mobjDataInActualPosition.Values
            If objField.ActualPosition < mintMinActualPosition Then mintMinActualPosition = objField.ActualPosition
            If objField.ActualPosition > mintMaxActualPosition Then mintMaxActualPosition = objField.ActualPosition
        Next
    End Sub
    Public Shadows Sub Clear()
        mobjDataInActualPosition.Clear()
        MyBase.Clear()
        ResetActualPositionRange()
    End Sub
    Public Function GetItemByActualPosition(ByVal pintActualPosition As Integer) As MBPFieldData
        ' Returns Nothing when no field has that actual position.
        Return CType(mobjDataInActualPosition.Item(pintActualPosition), MBPFieldData)
    End Function

End Class
