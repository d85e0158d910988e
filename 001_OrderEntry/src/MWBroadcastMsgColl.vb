''' <summary>
''' Holds broadcast messages in a hashtable keyed by each message's own Key, and merges a repeated
''' key into the stored object instead of replacing it. A raw separator-delimited string is split
''' into fields, wrapped in a new MWBroadcastMsg, and stored through the key-based Add, so all three
''' Add overloads end in the same merge-or-insert step. Lookups either take an exact key or, through
''' GetBroadcastMessages, rebuild the key for the same token and market under two exchange values
''' and collect whichever are present. The Add, Remove and Get methods catch exceptions and report
''' failure as False.
''' </summary>
Public Class MWBroadcastMsgColl
    ''' <summary>
    ''' Maps a key string to its MWBroadcastMsg. Only the constructor creates it, and the Nothing
    ''' checks below guard against it being absent.
    ''' </summary>
    Dim mobjMWBroadcastMsgColl As Hashtable

    Public Sub New()
        mobjMWBroadcastMsgColl = New Hashtable
    End Sub

    Public Function Add(ByVal pstrKey As String, ByVal pobjMWBroadcastMsg As MWBroadcastMsg) As Boolean
        Try
            Dim objMWBroadcastMsgTemp As MWBroadcastMsg

            If Not mobjMWBroadcastMsgColl Is Nothing Then
                ' The message's own Key wins unless the trimmed argument already equals it. In
                ' that case the untrimmed argument is used as given.
                If pstrKey.Trim() <> pobjMWBroadcastMsg.Key Then
                    pstrKey = pobjMWBroadcastMsg.Key
                End If

                ' On a duplicate key the stored object is kept and refreshed from the new
                ' message's array, and the new object is discarded.
                If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) Then
                    objMWBroadcastMsgTemp = mobjMWBroadcastMsgColl(pstrKey)
                    objMWBroadcastMsgTemp.UpdateBroadcastMessage(pobjMWBroadcastMsg.BroadcastMessageArray)
                    objMWBroadcastMsgTemp = Nothing
                Else
                    mobjMWBroadcastMsgColl.Add(pstrKey, pobjMWBroadcastMsg)
                End If

                ' True covers both insert and merge. Only a missing table or an exception gives
                ' False.
                Return True
            Else
                Return False
            End If
        Catch objException As Exception
            Return False
        End Try
    End Function

    Public Function Add(ByVal pstrBroadcastMsg() As String) As Boolean
        Try
            ' A Nothing or empty field array returns False without touching the table.
            If Not pstrBroadcastMsg Is Nothing AndAlso pstrBroadcastMsg.Length > 0 Then
                Dim objMWBroadcastMsg As MWBroadcastMsg
                objMWBroadcastMsg = New MWBroadcastMsg(pstrBroadcastMsg)
                ' The key comes from the built object, so the replacement step in the key-based
                ' Add never changes it.
                Return Add(objMWBroadcastMsg.Key, objMWBroadcastMsg)
            End If
            Return False
        Catch objException As Exception
            Return False
        End Try
    End Function

    Public Function Add(ByVal pstrBroadcastMsg As String) As Boolean
        Try
            ' A Nothing string throws inside the Try and becomes False.
            Return Add(pstrBroadcastMsg.Split(Constants.StockConstants.COLUMNSEPARATOR))
        Catch objException As Exception
            Return False
        End Try
    End Function

    Public Function Remove(ByVal pstrKey As String) As Boolean
        Try
            ' A missing key or an empty table gives False, not silent success.
            If Not mobjMWBroadcastMsgColl Is Nothing AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) Then
                    mobjMWBroadcastMsgColl.Remove(pstrKey)
                    Return True
                End If
            End If
            Return False
        Catch objException As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Flattens the hashtable overload's matches into strings. There are at most two, because
    ''' htTemp starts as Nothing and that overload adds at most one per exchange. Their order
    ''' follows hashtable enumeration.
    ''' </summary>
    Public Function GetBroadcastMessages(ByVal pstrKey As String, ByRef pstrReturnValues() As String) As Boolean
        Try
            If Not mobjMWBroadcastMsgColl Is Nothing AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                Dim objMWBroadcastMsgTemp As MWBroadcastMsg
                Dim htTemp As Hashtable = Nothing
                Dim intIndex As Integer = 0

                If GetBroadcastMessages(pstrKey, htTemp) Then
                    If Not htTemp Is Nothing AndAlso htTemp.Count > 0 Then
                        ' ReDim discards any array the caller passed in and sizes the result
                        ' exactly to the matches.
                        ReDim pstrReturnValues(htTemp.Count - 1)

                        For Each objMWBroadcastMsgTemp In htTemp.Values
                            pstrReturnValues(intIndex) = objMWBroadcastMsgTemp.BroadcastMessageString
                            intIndex = intIndex + 1
                        Next

                        ' Returns False when neither exchange matched, even though the inner call
                        ' returned True.
                        If intIndex > 0 Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        Catch objException As Exception
            Return False
        End Try
    End Function

    Public Function GetBroadcastMessages(ByVal pstrKey As String, ByRef pstrReturnValues As Hashtable) As Boolean
        Try
            If Not mobjMWBroadcastMsgColl Is Nothing AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                Dim strToken As String
                Dim pstrMarket As String
                Dim strKey As String
                Dim objMWBroadcastMsgTemp As MWBroadcastMsg

                ' Example: a key whose token and market are split out is probed twice, once as the
                ' EX_ZALVITRO_VALUE key and once as the EX_NSE_VALUE key.
                strToken = MWBroadcastMsg.GetToken(pstrKey)
                pstrMarket = MWBroadcastMsg.GetMarket(pstrKey)

                strKey = MWBroadcastMsg.GetKey(strToken, pstrMarket, Constants.General.EX_ZALVITRO_VALUE)
                ' The Hashtable indexer returns Nothing for an absent key, so a missing exchange
                ' is skipped rather than throwing.
                objMWBroadcastMsgTemp = mobjMWBroadcastMsgColl(strKey)
                If Not objMWBroadcastMsgTemp Is Nothing Then
                    If pstrReturnValues Is Nothing Then
                        pstrReturnValues = New Hashtable
                    End If
                    ' If the caller's table already holds this key, Hashtable.Add throws and the
                    ' method returns False.
                    pstrReturnValues.Add(strKey, objMWBroadcastMsgTemp)
                End If
                objMWBroadcastMsgTemp = Nothing

                strKey = MWBroadcastMsg.GetKey(strToken, pstrMarket, Constants.General.EX_NSE_VALUE)
                objMWBroadcastMsgTemp = mobjMWBroadcastMsgColl(strKey)
                If Not objMWBroadcastMsgTemp Is Nothing Then
                    If pstrReturnValues Is Nothing Then
                        pstrReturnValues = New Hashtable
                    End If
                    pstrReturnValues.Add(strKey, objMWBroadcastMsgTemp)
                End If
                objMWBroadcastMsgTemp = Nothing

                ' True whenever the table is non-empty, even if neither key matched, so callers
                ' must inspect pstrReturnValues.
                Return True
            End If
            Return False
        Catch objException As Exception
            Return False
        End Try
    End Function

    Public Function GetBroadcastMessage(ByVal pstrKey As String, ByRef pstrReturnValue As String) As Boolean
        Try
            If Not mobjMWBroadcastMsgColl Is Nothing AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                Dim objMWBroadcastMsgTemp As MWBroadcastMsg

                ' Exact-key match only, with no token or market expansion. pstrReturnValue is left
                ' unchanged on a miss.
                If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) Then
                    objMWBroadcastMsgTemp = mobjMWBroadcastMsgColl.Item(pstrKey)
                    If Not objMWBroadcastMsgTemp Is Nothing Then
                        pstrReturnValue = objMWBroadcastMsgTemp.BroadcastMessageString
                        Return True
                    End If
                End If
            End If
            Return False
        Catch objException As Exception
            Return False
        End Try
    End Function

    Public Function GetBroadcastMessage(ByVal pstrKey As String, ByRef pobjReturnValue As MWBroadcastMsg) As Boolean
        Try
            If Not mobjMWBroadcastMsgColl Is Nothing AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) Then
                    ' pobjReturnValue is assigned only when the key exists.
                    pobjReturnValue = mobjMWBroadcastMsgColl.Item(pstrKey)
                    If Not pobjReturnValue Is Nothing Then
                        Return True
                    End If
                End If
            End If
            Return False
        Catch objException As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Count, Keys, ContainsKey and Item neither catch exceptions nor, except ContainsKey, check
    ''' the table for Nothing.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return mobjMWBroadcastMsgColl.Count
        End Get
    End Property

    Public ReadOnly Property Keys() As ICollection
        Get
            Return mobjMWBroadcastMsgColl.Keys
        End Get
    End Property

    Public Function ContainsKey(ByVal pstrKey As String) As Boolean
        If Not mobjMWBroadcastMsgColl Is Nothing Then
            Return mobjMWBroadcastMsgColl.ContainsKey(pstrKey)
        End If

        Return False
    End Function

    Default Public ReadOnly Property Item(ByVal pstrKey As String) As String
        Get
            Dim pobjMWBroadcastMsgTemp As MWBroadcastMsg
            ' A missing key yields Nothing here, so the property returns an empty string. A
            ' Nothing key makes Hashtable throw ArgumentNullException.
            pobjMWBroadcastMsgTemp = mobjMWBroadcastMsgColl.Item(pstrKey)
            If Not pobjMWBroadcastMsgTemp Is Nothing Then
                Return pobjMWBroadcastMsgTemp.BroadcastMessageString
            End If

            Return ""
        End Get
    End Property
End Class
