' Maps an integer exchange id to the MBPMarketList for that exchange, forming the top of an
' exchange, market and field-data lookup; each member wraps the matching Hashtable member with
' typed keys and values.
Option Explicit On
Imports System
Imports System.Data.SqlClient

Public Class MBPExchangeList
    Inherits Hashtable

    Public Sub Add(ByVal pintExchangeId As Int32, ByVal pobjMBPMarketList As MBPMarketList)
        MyBase.Add(pintExchangeId, pobjMBPMarketList)
    End Sub
    Public Shadows Default Property Item(ByVal pintExchangeId As Int32) As MBPMarketList
        Get
            ' An absent id yields Nothing rather than an exception, because Hashtable returns
            ' Nothing for unknown keys.
            Return CType(MyBase.Item(pintExchangeId), MBPMarketList)
        End Get
        Set(ByVal Value As MBPMarketList)
            MyBase.Item(pintExchangeId) = Value
        End Set
    End Property
    Public Shadows Function Contains(ByVal pintExchangeId As Int32) As Boolean
        Return MyBase.Contains(pintExchangeId)
    End Function
    Public Shadows ReadOnly Property Values() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property
    Public Shadows Sub Remove(ByVal pintExchangeId As Int32)
        MyBase.Remove(pintExchangeId)
    End Sub

End Class
