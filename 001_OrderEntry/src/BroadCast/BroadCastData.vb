' Holds one broadcast record's values for a token in public fields, which the properties wrap, and
' refreshes them from a split record. ConvertToBroadCast reads row 0 of a RecordHelper by fixed
' column positions 1 to 13. It leaves a field unchanged when its column is empty, except Source
' from column 1, which is always overwritten. When BroadCastMap.AddUpdate calls it again on the
' same object, values missing from a later record keep their earlier ones. Columns 2 and 3 are
' required; all others are optional.
Imports RecordSplitter
Imports Constants
Imports Infrastructure
Namespace BroadCast
Public Class BroadCastData
    Public Source As String
    Public Market As String
    Public Token As Integer
    Public ScripCode As Integer
    Public LTP As Double
    Public BidPrice As Double
    Public BidQty As Integer
    Public AskPrice As Double
    Public AskQty As Integer
    Public Numerator As Integer
    Public MktLot As Integer
    Public ClosePrice As Double

    Public Property Exchange() As String
        Get
            Return Source
        End Get
        Set(ByVal Value As String)
            Source = Value
        End Set
    End Property

    Public Property MarketId() As String
        Get
            Return Market
        End Get
        Set(ByVal Value As String)
            Market = Value
        End Set
    End Property

    Public Property TokenId() As Integer
        Get
            Return Token
        End Get
        Set(ByVal Value As Integer)
            Token = Value
        End Set
    End Property

    Public Property ExchScripCode() As Integer
        Get
            Return ScripCode
        End Get
        Set(ByVal Value As Integer)
            ScripCode = Value
        End Set
    End Property

    Public Property LTPVal() As Double
        Get
            Return LTP
        End Get
        Set(ByVal Value As Double)
            LTP = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes BidPrice as text. The getter formats it with CStr and the setter parses with CDbl,
    ''' so setting a non-numeric string throws.
    ''' </summary>
    Public Property BuyPrice() As String
        Get
            Return CStr(BidPrice)
        End Get
        Set(ByVal Value As String)
            BidPrice = CDbl(Value)
        End Set
    End Property

    Public Property BuyQty() As Integer
        Get
            Return BidQty
        End Get
        Set(ByVal Value As Integer)
            BidQty = Value
        End Set
    End Property

    Public Property SellPrice() As Double
        Get
            Return AskPrice
        End Get
        Set(ByVal Value As Double)
            AskPrice = Value
        End Set
    End Property

    Public Property SellQty() As Integer
        Get
            Return AskQty
        End Get
        Set(ByVal Value As Integer)
            AskQty = Value
        End Set
    End Property

    Public Property Multiplier() As Integer
        Get
            Return Numerator
        End Get
        Set(ByVal Value As Integer)
            Numerator = Value
        End Set
    End Property

    Public Property MarketLot() As Integer
        Get
            Return MktLot
        End Get
        Set(ByVal Value As Integer)
            MktLot = Value
        End Set
    End Property

    Public Property ClosePriceVal() As Double
        Get
            Return ClosePrice
        End Get
        Set(ByVal Value As Double)
            ClosePrice = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns False when column 3 or column 2 is empty, or when any conversion throws, and True
    ''' otherwise. Fields assigned before the failure keep their new values. For example, an empty
    ''' column 2 returns False after Source and Token were already set.
    ''' </summary>
    Public Function ConvertToBroadCast(ByVal objRecordHelper As RecordHelper) As Boolean
        Try
            Source = objRecordHelper.getField(0, 1)
            If objRecordHelper.getField(0, 3) <> "" Then
                Token = CType(objRecordHelper.getField(0, 3), Integer)
            Else
                Return False
            End If
            If objRecordHelper.getField(0, 2) <> "" Then
                Market = objRecordHelper.getField(0, 2)
            Else
                Return False
            End If

            ' ScripCode comes from column 4 when it is a number above zero, otherwise from column
            ' 5 under the same test, and stays unchanged if neither passes. For example, column 4
            ' "0" and column 5 "532" give 532. A non-numeric, non-empty column 4 throws and ends
            ' the call with False.
            If objRecordHelper.getField(0, 4) <> "" AndAlso (CType(objRecordHelper.getField(0, 4), Double) > 0) Then
                ScripCode = CType(objRecordHelper.getField(0, 4), Integer)
            ElseIf objRecordHelper.getField(0, 5) <> "" AndAlso (CType(objRecordHelper.getField(0, 5), Double) > 0) Then
                ScripCode = CType(objRecordHelper.getField(0, 5), Integer)
            End If
            If objRecordHelper.getField(0, 6) <> "" Then
                ' When Source equals General.EX_MCX_VALUE, a value of exactly -20000000 is skipped
                ' and the field keeps its previous value. Any other source stores the number as
                ' read. Columns 7 and 9 use the same test.
                If Source = General.EX_MCX_VALUE AndAlso IsNumeric(objRecordHelper.getField(0, 6)) AndAlso CType(objRecordHelper.getField(0, 6), Double) = -20000000 Then
                Else
                    LTP = CType(objRecordHelper.getField(0, 6), Double)
                End If
            End If
            If objRecordHelper.getField(0, 7) <> "" Then
                If Source = General.EX_MCX_VALUE AndAlso IsNumeric(objRecordHelper.getField(0, 7)) AndAlso CType(objRecordHelper.getField(0, 7), Double) = -20000000 Then
                Else
                    BidPrice = CType(objRecordHelper.getField(0, 7), Double)
                End If
            End If
            If objRecordHelper.getField(0, 8) <> "" Then
                ' CType from text to Integer parses through Double and rounds, so a fractional
                ' quantity such as "2.5" becomes 2 rather than failing.
                BidQty = CType(objRecordHelper.getField(0, 8), Integer)
            End If
            If objRecordHelper.getField(0, 9) <> "" Then
                If Source = General.EX_MCX_VALUE AndAlso IsNumeric(objRecordHelper.getField(0, 9)) AndAlso CType(objRecordHelper.getField(0, 9), Double) = -20000000 Then
                Else
                    AskPrice = CType(objRecordHelper.getField(0, 9), Double)
                End If
            End If

            If objRecordHelper.getField(0, 10) <> "" Then
                AskQty = CType(objRecordHelper.getField(0, 10), Integer)
            End If

            If objRecordHelper.getField(0, 11) <> "" Then
                Numerator = CType(objRecordHelper.getField(0, 11), Integer)
            End If

            If objRecordHelper.getField(0, 12) <> "" Then
                MktLot = CType(objRecordHelper.getField(0, 12), Integer)
            End If
            If objRecordHelper.getField(0, 13) <> "" Then
                ClosePrice = CType(objRecordHelper.getField(0, 13), Double)
            End If
        Catch ex As Exception
            ' Conversion failures are logged and reported as False instead of propagating to the
            ' caller.
            Logger.WriteLog("Error in ConvertToBroadCast:" & ex.Message)
            Return False
        End Try

        Return True
    End Function
End Class
End Namespace
