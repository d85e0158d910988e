''' <summary>
''' Holds one alert-hit notification built from string fields and turns it into display text. The
''' constructor converts the type and last-hit time, and keeps the raw key privately. Key returns
''' the caret-delimited key without its first segment, but only when that segment equals 60;
''' otherwise, or if parsing fails, it returns an empty string. Header and Condition build text from
''' Symbol, the price type, the comparison type and Value.
''' </summary>
Public Class UserAlertHitNotification

    Public Sub New(ByVal pstrAlertId As String,
                   ByVal pstrPriceType As String,
                   ByVal pstrType As String,
                   ByVal pstrValueType As String,
                   ByVal pstrValue As String,
                   ByVal pstrValueHit As String,
                   ByVal pstrTotalCount As String,
                   ByVal pstrNoOfTimesHit As String,
                   ByVal pstrLastHitAs As String,
                   ByVal pstrRemarks As String,
                   ByVal pstrKey As String, ByVal pstrSymbol As String)

        AlertID = pstrAlertId
        PriceType = pstrPriceType
        ' CInt and CDate throw on text that does not convert, so a bad type or time fails
        ' construction instead of leaving a default.
        Type = CInt(pstrType)
        ValueType = pstrValueType
        Value = pstrValue
        ValueHit = pstrValueHit
        TotalCount = pstrTotalCount
        NoOfTimesHit = pstrNoOfTimesHit
        LastHitAt = CDate(pstrLastHitAs)
        Remarks = pstrRemarks
        mstrKey = pstrKey
        Symbol = pstrSymbol

    End Sub

#Region " Private Fields"
    Private mstrKey As String


#End Region


#Region " Public Properties"
    Public Property AlertID As String
    Public Property PriceType As String
    ''' <summary>
    ''' The constructor always overwrites this -1.
    ''' </summary>
    Public Property Type As Integer = -1
    Public Property ValueType As String
    Public Property Value As String
    Public Property ValueHit As String
    Public Property TotalCount As String
    Public Property NoOfTimesHit As String
    Public Property LastHitAt As Date
    Public Property Remarks As String
    Public Property Symbol As String = ""

    Public ReadOnly Property Key As String
        Get
            Try
                Dim strList() As String
                Dim strRecord As String = ""
                Dim alrtType As String

                strList = mstrKey.Split("^"c)

                alrtType = strList(0)

                If (CDbl(alrtType) = 60) Then
                    ' Join starting at index 1 with count Length-1 keeps every segment after the
                    ' first, so "60^A^B" yields "A^B".
                    strRecord = String.Join("^", strList, 1, strList.Length - 1)
                End If

                Return strRecord
            Catch ex As Exception
                ' A null key or a non-numeric first segment lands here.
                Return ""
            End Try
        End Get
    End Property


    Public Function Header() As String


        Dim strFullRecord As New System.Text.StringBuilder

        strFullRecord.Append("ALERT : ")
        strFullRecord.Append(Symbol)

        Return strFullRecord.ToString()

    End Function

    Public Function Condition() As String
        Dim strFullRecord As New System.Text.StringBuilder

        ' PriceType is stored as text and converted only here, so a non-integer value makes
        ' Condition throw.
        strFullRecord.Append(modMDI.GetPriceTypeName(CInt(PriceType)))
        strFullRecord.Append(modMDI.GetTypeValue(Type))
        strFullRecord.Append(" ")
        strFullRecord.Append(Value)
        ' "%" is appended only when ValueType numerically equals the percentage constant, so Value
        ' "5" becomes "... 5%".
        If (CDbl(ValueType) = Constants.UserAlertDetailBean.VALUE_TYPE_PERCENTAGE) Then
            strFullRecord.Append("%")
        End If

        Return strFullRecord.ToString()

    End Function
#End Region '' End of Public Properties


End Class
