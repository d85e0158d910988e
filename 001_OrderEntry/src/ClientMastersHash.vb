''' <summary>
''' Hashtable keyed by the Integer USID, with typed overloads for adding, removing, lookup and the
''' default indexer, so callers work with ClientMastersInfo without casts. The indexer returns
''' Nothing for a missing key, and adding an existing key throws. This is why
''' ClientMastersController checks ContainsKey before each Add.
''' </summary>
Public Class ClientMastersHash
    Inherits Hashtable

    Public Overloads Sub Add(ByVal pintUSIDKey As Integer, ByVal pobjClientMastersInfo As ClientMastersInfo)
        MyBase.Add(pintUSIDKey, pobjClientMastersInfo)
    End Sub

    Public Overloads Sub Remove(ByVal pintUSIDKey As Integer)
        MyBase.Remove(pintUSIDKey)
    End Sub
    Public Overloads Function Contains(ByVal pintUSIDKey As Integer) As Boolean
        Return MyBase.Contains(pintUSIDKey)
    End Function
    Public Overloads Function ContainsKey(ByVal pintUSIDKey As Integer) As Boolean
        Return MyBase.ContainsKey(pintUSIDKey)
    End Function
    Default Public Overloads Property Item(ByVal pintUSIDKey As Integer) As ClientMastersInfo
        Get
            Return CType(MyBase.Item(pintUSIDKey), ClientMastersInfo)
        End Get
        Set(ByVal Value As ClientMastersInfo)
            MyBase.Item(pintUSIDKey) = Value
        End Set
    End Property


End Class
