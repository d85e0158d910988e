' Maps an integer market id to the MBPFieldDataCollection for that market within one exchange, the
' middle level between MBPExchangeList and the field data; members wrap the Hashtable ones with
' typed keys and values.
Option Explicit On
Imports System
Imports System.Data.SqlClient

Public Class MBPMarketList
    Inherits Hashtable

    Private mintExchangeId As Int32
    Public Sub New(ByVal pintExchangeId As Int32)
        mintExchangeId = pintExchangeId
    End Sub
    ''' <summary>
    ''' The exchange id is stored only here and isn't checked against the key under which this list
    ''' sits in an MBPExchangeList.
    ''' </summary>
    Public Property ExchangeId() As Int32
        Get
            Return mintExchangeId
        End Get
        Set(ByVal Value As Int32)
            mintExchangeId = Value
        End Set
    End Property
    Public Sub Add(ByVal pintMarketId As Int32, ByVal pobjMBPFieldDataColl As MBPFieldDataCollection)
        ' Hashtable.Add throws on a market id that is already present, whereas the Item setter
        ' adds or replaces.
        MyBase.Add(pintMarketId, pobjMBPFieldDataColl)
    End Sub
    Public Shadows Default Property Item(ByVal pintMarkeId As Int32) As MBPFieldDataCollection
        Get
            Return CType(MyBase.Item(pintMarkeId), MBPFieldDataCollection)
        End Get
        Set(ByVal Value As MBPFieldDataCollection)
            MyBase.Item(pintMarkeId) = Value
        End Set
    End Property
    Public Shadows Function Contains(ByVal pintMarketId As Int32) As Boolean
        Return MyBase.Contains(pintMarketId)
    End Function
    Public Shadows ReadOnly Property Values() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property
    Public Shadows Sub Remove(ByVal pintMarketId As Int32)
        MyBase.Remove(pintMarketId)
    End Sub

End Class
