''' <summary>
''' Holds one multi-leg market watch row: the constructor splits a flat string array into per-leg
''' ids, tokens, row states, precision and "token^exchange^market" keys. GetExchangeId and
''' GetMarketId split those keys back apart for one leg. FillRowData fills a hashtable that is
''' shared with the row's EvaluationContext, so formulas can reach each leg's data as "leg.column".
''' FillRowData creates that table and context itself when none has been assigned through
''' RowDataHash.
''' </summary>
Public Class MWRow
    Public Const HEIGHT As Integer = 20
    Private Const MAX_DATA_IN_LEG As Integer = 6

    Public Enum MWROW_FIELDS
        Id
        Exchange
        Market
        Token
        Rowstate
        YPos
        PositionOnScreen
        SIZE
    End Enum
    Private mintPositionOnScreen As Integer
    Public Property PositionOnScreen() As Integer
        Get
            Return mintPositionOnScreen
        End Get
        Set(ByVal value As Integer)
            mintPositionOnScreen = value
        End Set
    End Property
    Private mintYPosition As Integer
    Public Property YPosition() As Integer
        Get
            Return mintYPosition
        End Get
        Set(ByVal value As Integer)
            mintYPosition = value
        End Set
    End Property
    Private mstrKeysTEM() As String
    Public Property KeysTEM() As String()
        Get
            Return mstrKeysTEM
        End Get
        Set(ByVal value() As String)
            mstrKeysTEM = value
        End Set
    End Property
    Private mintTokens() As Integer
    Public Property Tokens() As Integer()
        Get
            Return mintTokens
        End Get
        Set(ByVal value() As Integer)
            mintTokens = value
        End Set
    End Property
    Private mintIds() As Integer
    Public Property IDs() As Integer()
        Get
            Return mintIds
        End Get
        Set(ByVal value() As Integer)
            mintIds = value
        End Set
    End Property

    Private mintRowstates() As Integer
    Public Property RowStates() As Integer()
        Get
            Return mintRowstates
        End Get
        Set(ByVal value() As Integer)
            mintRowstates = value
        End Set
    End Property

    Private mhtRowData As Hashtable
    Public Property RowDataHash() As Hashtable
        Get
            Return mhtRowData
        End Get
        Set(ByVal value As Hashtable)
            mhtRowData = value
        End Set
    End Property

    Private mobjFormulaContext As EvaluationContext
    Public Property FormulaContext() As EvaluationContext
        Get
            Return mobjFormulaContext
        End Get
        Set(ByVal value As EvaluationContext)
            mobjFormulaContext = value
        End Set
    End Property
   
    ''' <summary>
    ''' Exposes the per-leg field count as a string rather than an integer.
    ''' </summary>
    Public Shared ReadOnly Property MaxDataInLeg() As String
        Get
            Return CStr(MAX_DATA_IN_LEG)
        End Get
    End Property
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Shared by all legs: the constructor overwrites it for each leg that has a precision entry,
    ''' so the last such leg wins, and an empty entry resets it to 2.
    ''' </summary>
    Public mintPrecision As Integer = 2
    ''' <summary>
    ''' Each leg takes six entries in this order: id, exchange, market, token, rowstate, precision.
    ''' Any conversion or index failure is rethrown with "MWRow Data Is Missing" appended to the
    ''' message and the original as inner exception.
    ''' </summary>
    Public Sub New(ByVal parrstrRow() As String)
        Try
            Dim lngColCounter As Integer
            Dim llngLoopLimit As Integer = -1

            ' CInt rounds, so partial legs can count. With 12 entries, 12/6-1 = 1 gives legs 0 and
            ' 1. With 11 entries, 0.83 rounds to 1, so a second leg without its precision entry is
            ' read.
            llngLoopLimit = CInt((parrstrRow.Length / MAX_DATA_IN_LEG) - 1)   'id tokenExchange tokenmarket tokentoken...
            ReDim mstrKeysTEM(llngLoopLimit)
            ReDim mintTokens(llngLoopLimit)
            ReDim mintIds(llngLoopLimit)
            ReDim mintRowstates(llngLoopLimit)
            lngColCounter = 0

            For i As Integer = 0 To llngLoopLimit

                mintIds(i) = CInt(parrstrRow(0 + lngColCounter))
                mintTokens(i) = CInt(parrstrRow(3 + lngColCounter))
                ' The key puts the token first, then exchange, then market. GetExchangeId reads
                ' part 1 and GetMarketId reads part 2, so this order must be kept.
                mstrKeysTEM(i) = parrstrRow(3 + lngColCounter) & "^" & parrstrRow(1 + lngColCounter) & "^" & parrstrRow(2 + lngColCounter)
                mintRowstates(i) = CInt(parrstrRow(4 + lngColCounter))
                ' The precision entry of a leg may be absent. This happens with a short last leg,
                ' as in the 11-entry case, and the check keeps index 5 from being read past the
                ' end.
                If parrstrRow.Length > 5 + lngColCounter Then
                    If String.IsNullOrEmpty(parrstrRow(5 + lngColCounter)) Then
                        mintPrecision = 2
                    Else
                        mintPrecision = CInt(parrstrRow(5 + lngColCounter))
                    End If
                End If
                lngColCounter = lngColCounter + MAX_DATA_IN_LEG
            Next
        Catch Ex As Exception
            Throw New Exception(Ex.Message & "MWRow Data Is Missing", Ex)
        End Try

    End Sub
    ''' <summary>
    ''' Each column of the formula builder's list is mapped to the MWData at that column's
    ''' PositionInBC. For example, leg 1 and a column named LTP give the key "1.LTP".
    ''' </summary>
    Public Sub FillRowData(ByVal pintLegId As Integer, ByRef pobjMWRef As MWRef)
        If mhtRowData Is Nothing Then
            'in case when row data is empty and some cells of the row
            'have expression containing the property of an other legend
            mhtRowData = New Hashtable
            mobjFormulaContext = New EvaluationContext(mhtRowData)
        End If

        Dim arrCols() As frmFormulaBuilder.Column = frmFormulaBuilder.ListColoumn.listColumn

        For j As Integer = 0 To arrCols.Length - 1
            Dim colTemp As frmFormulaBuilder.Column = arrCols(j)
            Dim arrMWData As MWData() = pobjMWRef.MWDataArray
            ' Keys already present are left alone, so a second fill for the same leg does not
            ' replace the data stored the first time.
            If Not mhtRowData.Contains((CStr(pintLegId) & "." & colTemp.Name)) Then
                mhtRowData.Add((CStr(pintLegId) & "." & colTemp.Name), arrMWData(colTemp.PositionInBC))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns 0 in several cases: no keys, a leg index past the end, fewer than three key parts,
    ''' or a blank market part. A non-numeric market part makes Integer.Parse throw.
    ''' </summary>
    Public Function GetMarketId(ByVal pintLegId As Integer) As Integer
        Dim lintFirstIndex As Integer = 0
        Dim arrLegData() As String
        Dim lstrLegDetail As String
        Dim strMarketId As String

        If Not mstrKeysTEM Is Nothing AndAlso mstrKeysTEM.Length > 0 AndAlso mstrKeysTEM.Length > pintLegId Then
            lstrLegDetail = mstrKeysTEM(pintLegId)
            arrLegData = lstrLegDetail.Split("^"c)
            If Not arrLegData Is Nothing AndAlso arrLegData.Length >= 3 Then
                strMarketId = arrLegData(2)
                If (Not strMarketId Is Nothing) AndAlso (strMarketId.Trim.Length > 0) Then
                    lintFirstIndex = Integer.Parse(strMarketId)
                End If
            End If
        End If
        arrLegData = Nothing
        Return lintFirstIndex
    End Function

    ''' <summary>
    ''' Same lookup as GetMarketId but reads the exchange part. For a key "500^1^3" it returns 1.
    ''' </summary>
    Public Function GetExchangeId(ByVal pintLegId As Integer) As Integer
        Dim lintFirstIndex As Integer = 0
        Dim arrLegData() As String
        Dim lstrLegDetail As String
        Dim strExchangeId As String

        If Not mstrKeysTEM Is Nothing AndAlso mstrKeysTEM.Length > 0 AndAlso mstrKeysTEM.Length > pintLegId Then
            lstrLegDetail = mstrKeysTEM(pintLegId)
            arrLegData = lstrLegDetail.Split("^"c)
            If Not arrLegData Is Nothing AndAlso arrLegData.Length >= 3 Then
                strExchangeId = arrLegData(1)
                If (Not strExchangeId Is Nothing) AndAlso (strExchangeId.Trim.Length > 0) Then
                    lintFirstIndex = Integer.Parse(strExchangeId)
                End If
            End If
        End If
        arrLegData = Nothing
        Return lintFirstIndex
    End Function

End Class
