' Holds one market-watch row's cells as an array of MWData built from a column array, and updates
' those cells in place as broadcast messages arrive. setAttributes compares each incoming field
' with its stored cell and marks the cell as moved up, moved down, unchanged or changed. For
' option rows it also recalculates implied volatility through OptionCalculator, and it folds
' open-interest messages into three fixed cells. Callers read prices and quantities, build a
' pipe-delimited snapshot with GetBlank61Message, and track the fields still to be requested
' through SetField and ApplyFields. StartAlert flags every cell and arms a one-shot timer whose
' callback clears the flags again; ShowSymbolColor and AlertSelectionDuration are shared by every
' instance.
Imports Infrastructure
Imports System.Text
Imports System.Threading

Public Class MWRef
    ''' <summary>
    ''' Explicit values, so NoChange is 0, High is 1 and Low is 2 when these are stored or compared
    ''' as integers.
    ''' </summary>
    Public Enum ATTRIBUTES
        High = 1
        Low = 2
        NoChange = 0
    End Enum

    ''' <summary>
    ''' Time is 1 and each later member takes the next integer, so OpenInterestLifeTimeLow ends at
    ''' 10.
    ''' </summary>
    Public Enum ValuePositionIn70
        Time = 1
        ExchangeId
        MarketId
        Token
        OpenInterest
        OpenInterestHigh
        OpenInterestLow
        OpenInterestChangeInValue
        OpenInterestLifeTimeHigh
        OpenInterestLifeTimeLow
    End Enum

    ''' <summary>
    ''' Cell indexes into mobjMWData for the three implied-volatility cells (62, 63 and 64); the
    ''' constructor and setAttributes both index by them.
    ''' </summary>
    Public Enum ImpVolatility
        ImpVolLTP = 62
        ImpVolBID = 63
        ImpVolASK = 64
    End Enum

    ''' <summary>
    ''' One MWData per column, sized to 78 cells (indexes 0 to 77) by the constructor; cells stay
    ''' Nothing when the source column is missing or failed to parse.
    ''' </summary>
    Private mobjMWData() As MWData
    Private marrRows As ArrayList

    ''' <summary>
    ''' Length of an alert in seconds, shared by all rows; StartAlert multiplies it by 1000 for the
    ''' timer due time, so the default 60 gives 60000 ms.
    ''' </summary>
    Public Shared Property AlertSelectionDuration As Int32 = 60

    Private marrLegIds As ArrayList
    ''' <summary>
    ''' Shared switch read by setAttributes; when False, the colour state of cell 37 is no longer
    ''' updated from columns 8 and 10.
    ''' </summary>
    Private Shared mblnShowSymbolColor As Boolean = True
    ''' <summary>
    ''' The one pending alert timer for this row; StartAlert disposes the previous one before it
    ''' creates a new one, so only the latest alert's timeout applies.
    ''' </summary>
    Private mobjTimer As Timer

    Public Property MWDataArray As MWData()
        Get
            Return mobjMWData
        End Get
        Set(value() As MWData)
            mobjMWData = value
        End Set
    End Property

    Public Property Rows As ArrayList
        Get
            Return marrRows
        End Get
        Set(value As ArrayList)
            marrRows = value
        End Set
    End Property

    Public Property LegIDs As ArrayList
        Get
            Return marrLegIds
        End Get
        Set(value As ArrayList)
            marrLegIds = value
        End Set
    End Property

    ''' <summary>
    ''' Set once the row has asked for the data it lacks; the fields asked for are kept until
    ''' ApplyFields starts a new request.
    ''' </summary>
    Public Property HasBlankData As Boolean
    ''' <summary>
    ''' Field numbers this row has asked for, filled by SetField and emptied by ApplyFields.
    ''' </summary>
    Public ReadOnly Property RequestedFields As New List(Of Integer)

    ''' <summary>The last traded price, "" when the row has none yet.</summary>
    Public ReadOnly Property Last As String
        Get
            Dim lobjCell As MWData = mobjMWData(MultiLegMW.BROADCAST_MSG_NEW.LastTradePrice)
            ' Missing cell, empty value, non-numeric text and a value equal to zero all give "",
            ' so for example "0.00" comes back as "" while "245.5" is returned unchanged.
            If lobjCell Is Nothing OrElse lobjCell.Value Is Nothing OrElse Not IsNumeric(lobjCell.Value) OrElse CDbl(lobjCell.Value) = 0 Then Return ""
            Return lobjCell.Value
        End Get
    End Property

    ''' <summary>The first grid row that shows this token, Nothing when none does.</summary>
    Public ReadOnly Property DataRow As MWRow
        Get
            If marrRows.Count = 0 Then Return Nothing
            ' CType throws if the first entry of Rows is not an MWRow, so Rows is expected to hold
            ' only MWRow objects.
            Return CType(marrRows(0), MWRow)
        End Get
    End Property

    Public Sub ApplyFields()
        RequestedFields.Clear()
    End Sub

    ''' <summary>
    ''' A field already in the list is not added again, so each field number appears at most once,
    ''' in the order it was first asked for.
    ''' </summary>
    Public Sub SetField(ByVal pintField As Integer)
        If Not RequestedFields.Contains(pintField) Then RequestedFields.Add(pintField)
    End Sub

    ''' <summary>Lets go of the alert timer; the alert colour then stays until the next alert.</summary>
    Public Sub Dispose()
        mobjTimer = Nothing
    End Sub

    Public Shared Property ShowSymbolColor As Boolean
        Get
            Return mblnShowSymbolColor
        End Get
        Set(value As Boolean)
            mblnShowSymbolColor = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the cells from a column array, where column N fills cell N; columns past index 77 are
    ''' skipped because the array holds only 78 cells.
    ''' </summary>
    Public Sub New(lstrCol() As String)
        Dim lintCounter As Integer
        Dim IsNumber() As Char = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        marrRows = New ArrayList
        marrLegIds = New ArrayList
        ReDim mobjMWData(77)

        For lintCounter = 0 To lstrCol.Length - 1
            If lintCounter < mobjMWData.Length Then
                ' Numeric columns are stored as Float, apart from column 9, which is stored as
                ' Int, and the three implied-volatility columns, which start as "" with the Int
                ' type whatever value the source held.
                If (IsNumeric(lstrCol(lintCounter))) Then
                    If (lintCounter = ImpVolatility.ImpVolLTP OrElse lintCounter = ImpVolatility.ImpVolBID OrElse lintCounter = ImpVolatility.ImpVolASK) Then
                        mobjMWData(lintCounter) = New MWData("", Constant.GridConstants.DataType.Int)
                    ElseIf (lintCounter = 9) Then
                        mobjMWData(lintCounter) = New MWData(lstrCol(lintCounter), Constant.GridConstants.DataType.Int)
                    Else
                        mobjMWData(lintCounter) = New MWData(lstrCol(lintCounter), Constant.GridConstants.DataType.Float)
                    End If
                Else
                    ' Non-numeric text longer than 10 characters is treated as a date when it
                    ' contains a digit and IsDate accepts it (for example a date with a time), and
                    ' is kept as Int-typed text otherwise.
                    If (lstrCol(lintCounter).Trim.Length > 10) Then
                        Try
                            If (lstrCol(lintCounter).IndexOfAny(IsNumber) > -1 AndAlso IsDate(lstrCol(lintCounter))) Then
                                mobjMWData(lintCounter) = New MWData(lstrCol(lintCounter), Constant.GridConstants.DataType.DateTime)
                            Else
                                mobjMWData(lintCounter) = New MWData(lstrCol(lintCounter), Constant.GridConstants.DataType.Int)
                            End If
                        Catch ex As Exception

                        End Try
                    Else
                        ' Short non-numeric text is kept as Int-typed text, except that the
                        ' implied-volatility columns again start as "".
                        If (lintCounter = ImpVolatility.ImpVolLTP OrElse lintCounter = ImpVolatility.ImpVolBID OrElse lintCounter = ImpVolatility.ImpVolASK) Then
                            mobjMWData(lintCounter) = New MWData("", Constant.GridConstants.DataType.Int)
                        Else
                            mobjMWData(lintCounter) = New MWData(lstrCol(lintCounter), Constant.GridConstants.DataType.Int)
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Merges one split broadcast message into the cells and returns whether any cell now holds an
    ''' UP, DOWN or NONE state. pstrOringinalMessage is used only to log the raw message when an
    ''' error occurs.
    ''' </summary>
    Public Function setAttributes(lstrNewBroadCast() As String, Optional pstrOringinalMessage As String = "") As Boolean
        Dim llngNewValue, llngOldValue As Double
        Dim lintMin As Short
        Dim lstrExchangeSegmentId As String = ""
        Dim lstrTimeNew As String
        Dim lstrTimeOld As String
        Dim lshtCol As Short
        Dim objCalculator As OptionCalculator
        Try
            If mobjMWData Is Nothing Then
                mobjMWData(lstrNewBroadCast.Length) = New MWData("0", Constant.GridConstants.DataType.Float)
                Return True
            End If

            ' Only the first min(message length, 78) fields are processed: a 40-field message
            ' touches cells 0 to 39, and cells past the message length keep their values and
            ' states.
            If lstrNewBroadCast.Length > mobjMWData.Length Then
                lintMin = mobjMWData.Length
            Else
                lintMin = lstrNewBroadCast.Length
            End If

            ' Field 2 is read as the exchange segment id; messages of 2 or fewer fields leave it
            ' "", which turns off the MCX handling further down.
            If lstrNewBroadCast.Length > 2 Then
                lstrExchangeSegmentId = lstrNewBroadCast(2)
            End If

            ' Market-watch messages update cells column by column, open-interest messages take the
            ' branch further down, and any other identifier goes straight to the final state scan.
            If (lstrNewBroadCast(0) = Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT) Then
                For lshtCol = 0 To lintMin - 1
                    If (Not mobjMWData(lshtCol) Is Nothing) Then
                        ' The last field of the message, when numeric, is taken as the spot price
                        ' for the volatility step rather than compared and stored. This only
                        ' happens when the message has no more fields than there are cells,
                        ' because otherwise the loop stops before reaching that index.
                        If (lshtCol = lstrNewBroadCast.Length - 1 AndAlso IsNumeric(lstrNewBroadCast(lshtCol))) Then
                            Try


                                ' Cell 39 decides the path: text containing "OPT" recalculates
                                ' volatility, text containing "SLB" copies field 38 into cell 58,
                                ' and anything else blanks the three volatility cells.
                                If (mobjMWData(39).Value.Contains("OPT")) Then
                                    'Calculate Volatility
                                    objCalculator = New OptionCalculator
                                    objCalculator.SpotPrice = lstrNewBroadCast(lshtCol)
                                    objCalculator.StrikePrice = mobjMWData(41).Value
                                    objCalculator.DividentYield = MarketWatchHelper.mintDividentRate
                                    objCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
                                    ' Cell 53 must hold text that CDate accepts; a failure here is
                                    ' caught by the surrounding Try and logged, leaving the
                                    ' volatility cells as they were.
                                    objCalculator.TimeToExpiry = CalculatorUtils.CalculateDay(CDate(mobjMWData(53).Value))

                                    ' Cell 42 containing "CE" or "CA" selects CallVolatility; any
                                    ' other text selects PutVolatility, through the same three
                                    ' steps below.
                                    If (mobjMWData(42).Value.Contains("CE") OrElse mobjMWData(42).Value.Contains("CA")) Then
                                        'ImpVol LTP
                                        If (Not mobjMWData(ImpVolatility.ImpVolLTP) Is Nothing) Then
                                            ' Each volatility uses the matching price from this
                                            ' message when it is numeric (field 8 for LTP, 16 for
                                            ' bid, 19 for ask) and falls back to the price already
                                            ' stored in that cell otherwise.
                                            If (IsNumeric(lstrNewBroadCast(7 + 1))) Then
                                                objCalculator.ActualValue = lstrNewBroadCast(7 + 1)
                                                mobjMWData(ImpVolatility.ImpVolLTP).Value = CalculatorUtils.CallVolatility(objCalculator)
                                            Else
                                                objCalculator.ActualValue = mobjMWData(7 + 1).Value
                                                mobjMWData(ImpVolatility.ImpVolLTP).Value = CalculatorUtils.CallVolatility(objCalculator)
                                            End If
                                        End If

                                        'ImpVol BID
                                        If (Not mobjMWData(ImpVolatility.ImpVolBID) Is Nothing) Then
                                            If (IsNumeric(lstrNewBroadCast(15 + 1))) Then
                                                objCalculator.ActualValue = lstrNewBroadCast(15 + 1)
                                                mobjMWData(ImpVolatility.ImpVolBID).Value = CalculatorUtils.CallVolatility(objCalculator)
                                            Else
                                                objCalculator.ActualValue = mobjMWData(15 + 1).Value
                                                mobjMWData(ImpVolatility.ImpVolBID).Value = CalculatorUtils.CallVolatility(objCalculator)
                                            End If
                                        End If

                                        'ImpVol ASK
                                        If (Not mobjMWData(ImpVolatility.ImpVolASK) Is Nothing) Then
                                            If (IsNumeric(lstrNewBroadCast(18 + 1))) Then
                                                objCalculator.ActualValue = lstrNewBroadCast(18 + 1)
                                                mobjMWData(ImpVolatility.ImpVolASK).Value = CalculatorUtils.CallVolatility(objCalculator)
                                            Else
                                                objCalculator.ActualValue = mobjMWData(18 + 1).Value
                                                mobjMWData(ImpVolatility.ImpVolASK).Value = CalculatorUtils.CallVolatility(objCalculator)
                                            End If
                                        End If

                                    Else
                                        'ImpVol LTP
                                        If (Not mobjMWData(ImpVolatility.ImpVolLTP) Is Nothing) Then
                                            If (IsNumeric(lstrNewBroadCast(7 + 1))) Then
                                                objCalculator.ActualValue = lstrNewBroadCast(7 + 1)
                                                mobjMWData(ImpVolatility.ImpVolLTP).Value = CalculatorUtils.PutVolatility(objCalculator)
                                            Else
                                                objCalculator.ActualValue = mobjMWData(7 + 1).Value
                                                mobjMWData(ImpVolatility.ImpVolLTP).Value = CalculatorUtils.PutVolatility(objCalculator)
                                            End If
                                        End If

                                        'ImpVol BID
                                        If (Not mobjMWData(ImpVolatility.ImpVolBID) Is Nothing) Then
                                            If (IsNumeric(lstrNewBroadCast(15 + 1))) Then
                                                objCalculator.ActualValue = lstrNewBroadCast(15 + 1)
                                                mobjMWData(ImpVolatility.ImpVolBID).Value = CalculatorUtils.PutVolatility(objCalculator)
                                            Else
                                                objCalculator.ActualValue = mobjMWData(15 + 1).Value
                                                mobjMWData(ImpVolatility.ImpVolBID).Value = CalculatorUtils.PutVolatility(objCalculator)
                                            End If
                                        End If

                                        'ImpVol ASK
                                        If (Not mobjMWData(ImpVolatility.ImpVolASK) Is Nothing) Then
                                            If (IsNumeric(lstrNewBroadCast(18 + 1))) Then
                                                objCalculator.ActualValue = lstrNewBroadCast(18 + 1)
                                                mobjMWData(ImpVolatility.ImpVolASK).Value = CalculatorUtils.PutVolatility(objCalculator)
                                            Else
                                                objCalculator.ActualValue = mobjMWData(18 + 1).Value
                                                mobjMWData(ImpVolatility.ImpVolASK).Value = CalculatorUtils.PutVolatility(objCalculator)
                                            End If
                                        End If
                                    End If

                                Else
                                    ' Field 38 is copied into cell 58 only when the field is
                                    ' numeric and the cell exists; any error in this step is
                                    ' swallowed without logging.
                                    If (mobjMWData(39).Value.Contains("SLB")) Then
                                        Try
                                            If (Not mobjMWData(58) Is Nothing) Then
                                                If (IsNumeric(lstrNewBroadCast(38))) Then

                                                    mobjMWData(58).Value = CDbl(lstrNewBroadCast(38))

                                                End If
                                            End If

                                        Catch ex As Exception

                                        End Try

                                    Else

                                        ' Rows in neither the option nor the SLB group get their
                                        ' three volatility cells emptied on every message that
                                        ' reaches this step.
                                        If (Not mobjMWData(ImpVolatility.ImpVolLTP) Is Nothing) Then
                                            mobjMWData(ImpVolatility.ImpVolLTP).Value = ""
                                        End If
                                        If (Not mobjMWData(ImpVolatility.ImpVolBID) Is Nothing) Then
                                            mobjMWData(ImpVolatility.ImpVolBID).Value = ""
                                        End If
                                        If (Not mobjMWData(ImpVolatility.ImpVolASK) Is Nothing) Then
                                            mobjMWData(ImpVolatility.ImpVolASK).Value = ""
                                        End If
                                    End If
                                End If

                            Catch ex As Exception
                                Logger.WriteLog("Error in Calculate Vol : " & ex.Message)
                            End Try

                        ElseIf (IsNumeric(lstrNewBroadCast(lshtCol)) AndAlso IsNumeric(mobjMWData(lshtCol).Value)) Then
                            If (lshtCol <> 8 + 33) Then
                                llngNewValue = CDbl(lstrNewBroadCast(lshtCol))
                                llngOldValue = CDbl(mobjMWData(lshtCol).Value)

                                ' For column 46, a new value of zero or below is treated as no
                                ' change: with 120.5 stored and 0 received, the cell keeps 120.5
                                ' and gets CH_NONE.
                                If (lshtCol = 8 + 38 AndAlso llngNewValue <= 0.0) Then
                                    llngNewValue = llngOldValue
                                End If

                                ' The value is rewritten only when it moves; for an equal value
                                ' only the state is reset, so the stored text keeps its original
                                ' formatting.
                                If (llngNewValue > llngOldValue) Then
                                    mobjMWData(lshtCol).State() = Constant.GridConstants.CellState.CH_UP
                                    mobjMWData(lshtCol).Value = CStr(llngNewValue)
                                ElseIf (llngNewValue < llngOldValue) Then
                                    mobjMWData(lshtCol).State() = Constant.GridConstants.CellState.CH_DOWN
                                    mobjMWData(lshtCol).Value = CStr(llngNewValue)
                                Else
                                    mobjMWData(lshtCol).State() = Constant.GridConstants.CellState.CH_NONE
                                End If
                            End If
                        ElseIf (lshtCol = 8 + 1) Then
                            mobjMWData(lshtCol).State() = Constant.GridConstants.CellState.CH_NONE
                            If (lstrNewBroadCast(lshtCol).Trim.Length <> 0 AndAlso lstrNewBroadCast(lshtCol).Trim <> "0") Then
                                mobjMWData(lshtCol).Value = lstrNewBroadCast(lshtCol).Trim
                            Else
                                mobjMWData(lshtCol).Value = ""
                            End If
                        ElseIf (lshtCol = 8 + 5) Then
                            lstrTimeOld = lstrNewBroadCast(lshtCol)
                            lstrTimeNew = mobjMWData(lshtCol).Value
                            If (String.Compare(lstrTimeOld.Trim, lstrTimeNew.Trim) <> 0) Then
                                mobjMWData(lshtCol).State() = Constant.GridConstants.CellState.CH_HIGH

                                If (lstrNewBroadCast(lshtCol).Trim.Length <> 0) Then
                                    mobjMWData(lshtCol).Value = lstrNewBroadCast(lshtCol).Trim
                                End If
                            Else
                                mobjMWData(lshtCol).State() = Constant.GridConstants.CellState.CH_NONE
                            End If
                        ElseIf (lshtCol <> 8 + 2 + 27) Then
                            mobjMWData(lshtCol).State() = Constant.GridConstants.CellState.CH_NONE

                            If (lstrNewBroadCast(lshtCol).Trim.Length <> 0) Then
                                mobjMWData(lshtCol).Value = lstrNewBroadCast(lshtCol).Trim
                            End If
                        End If

                        ' Runs after the value has been stored, so it overrides it: for MCX rows,
                        ' a field in columns 8, 11, 14 or 21 to 26 equal to exactly -20000000 is
                        ' shown as 0.
                        If (lstrExchangeSegmentId <> "" AndAlso lstrExchangeSegmentId = Constants.General.EX_MCX_VALUE) Then
                            If lshtCol = 8 OrElse lshtCol = 8 + 3 OrElse lshtCol = 22 OrElse lshtCol = 21 OrElse _
                               lshtCol = 23 OrElse lshtCol = 24 OrElse lshtCol = 26 OrElse lshtCol = 25 OrElse lshtCol = 8 + 6 Then

                                If lstrNewBroadCast(lshtCol).Trim.Length <> 0 Then
                                    If IsNumeric(lstrNewBroadCast(lshtCol)) AndAlso CDbl(lstrNewBroadCast(lshtCol)) = -20000000 Then
                                        mobjMWData(lshtCol).Value = CStr(0)
                                    End If
                                End If
                            End If
                        End If

                        If mblnShowSymbolColor Then
                            ' Column 10 sets the colour state of cell 37 from its sign: positive
                            ' gives CH_UP, negative CH_DOWN and zero CH_NONE. Non-numeric text in
                            ' this field throws in CDbl and ends the whole call through the outer
                            ' Catch.
                            If (lshtCol = 8 + 2) Then
                                If lstrNewBroadCast(lshtCol).Trim.Length <> 0 Then
                                    If CDbl(lstrNewBroadCast(lshtCol)) > 0.0 Then
                                        mobjMWData(8 + 29).State() = Constant.GridConstants.CellState.CH_UP
                                    ElseIf CDbl(lstrNewBroadCast(lshtCol)) < 0.0 Then
                                        mobjMWData(8 + 29).State() = Constant.GridConstants.CellState.CH_DOWN
                                    ElseIf CDbl(lstrNewBroadCast(lshtCol)) = 0.0 Then
                                        mobjMWData(8 + 29).State() = Constant.GridConstants.CellState.CH_NONE
                                    End If
                                End If
                            ElseIf (lshtCol = 8) Then
                                If lstrNewBroadCast(lshtCol).Trim.Length <> 0 Then
                                    If mobjMWData.Length >= 8 + 13 AndAlso Not mobjMWData(8 + 13) Is Nothing AndAlso mobjMWData(8 + 13).Value.Trim.Length > 0 AndAlso _
                                       IsNumeric(lstrNewBroadCast(lshtCol)) AndAlso IsNumeric(mobjMWData(8 + 13).Value) Then
                                        If CDbl(lstrNewBroadCast(lshtCol)) > CDbl(mobjMWData(8 + 13).Value) Then
                                            mobjMWData(8 + 29).State() = Constant.GridConstants.CellState.CH_UP
                                        ElseIf CDbl(lstrNewBroadCast(lshtCol)) < CDbl(mobjMWData(8 + 13).Value) Then
                                            mobjMWData(8 + 29).State() = Constant.GridConstants.CellState.CH_DOWN
                                        ElseIf CDbl(lstrNewBroadCast(lshtCol)) = CDbl(mobjMWData(8 + 13).Value) Then
                                            mobjMWData(8 + 29).State() = Constant.GridConstants.CellState.CH_NONE
                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If
                Next

            ElseIf (lstrNewBroadCast(0) = Constants.MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT) Then
                Dim oiCellCounter As Integer
                For lintCol As Integer = 5 To lstrNewBroadCast.Length - 1
                    If (lintCol = 5) Then
                        oiCellCounter = 34
                    ElseIf (lintCol = 6) Then
                        oiCellCounter = 34 + 21
                    ElseIf (lintCol = 7) Then
                        oiCellCounter = 34 + 22
                    End If

                    ' An empty target cell is first set to 0 so that the numeric comparison below
                    ' can run on the first open-interest message.
                    If (mobjMWData(oiCellCounter).Value Is Nothing OrElse mobjMWData(oiCellCounter).Value.Trim.Length = 0) Then
                        mobjMWData(oiCellCounter).Value = 0
                    End If

                    If (IsNumeric(lstrNewBroadCast(lintCol)) AndAlso IsNumeric(mobjMWData(oiCellCounter).Value)) Then
                        llngNewValue = CDbl(lstrNewBroadCast(lintCol))
                        llngOldValue = CDbl(mobjMWData(oiCellCounter).Value)

                        If (llngNewValue > llngOldValue) Then
                            mobjMWData(oiCellCounter).State() = Constant.GridConstants.CellState.CH_UP
                            mobjMWData(oiCellCounter).Value = CStr(llngNewValue)
                        ElseIf (llngNewValue < llngOldValue) Then
                            mobjMWData(oiCellCounter).State() = Constant.GridConstants.CellState.CH_DOWN
                            mobjMWData(oiCellCounter).Value = CStr(llngNewValue)
                        Else
                            mobjMWData(oiCellCounter).State() = Constant.GridConstants.CellState.CH_NONE
                        End If
                    End If
                Next
            End If

            ' The scan covers all cells, including those this message did not touch whose state
            ' was left by an earlier one. It returns False only when every non-Nothing cell holds
            ' some other state such as CH_HIGH, or when all cells are Nothing.
            For lshtCol = 0 To mobjMWData.Length - 1
                If Not mobjMWData(lshtCol) Is Nothing Then
                    If mobjMWData(lshtCol).State = Constant.GridConstants.CellState.CH_UP OrElse mobjMWData(lshtCol).State = Constant.GridConstants.CellState.CH_DOWN OrElse mobjMWData(lshtCol).State = Constant.GridConstants.CellState.CH_NONE Then
                        setAttributes = True
                        Exit Function
                    End If
                End If
            Next
            setAttributes = False
        Catch ex As Exception
            ' Any failure is logged, with the raw message when it was given, and reported as True,
            ' so the caller treats the row as changed even though the update stopped part way.
            If Not pstrOringinalMessage Is Nothing AndAlso pstrOringinalMessage.Trim.Length > 0 Then
                Logger.WriteLog("Error in SetAttributes while processing the message " & pstrOringinalMessage)
            End If
            Logger.WriteLog("Error in SetAttributes Exception :- " & ex.Message)
            Logger.WriteLog("Error in SetAttributes Exception :- " & ex.StackTrace)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Builds one pipe-separated field per cell, each followed by "|", so 78 cells give 78 fields.
    ''' Cells 0 and 2 to 4 are copied as they are and must not be Nothing.
    ''' </summary>
    Public Function GetBlank61Message() As String
        Dim lintCounter As Integer
        Dim lstrb61Message As New StringBuilder

        For lintCounter = 0 To mobjMWData.Length - 1
            Select Case lintCounter
                Case 0, 2, 3, 4
                    lstrb61Message.Append(mobjMWData(lintCounter).Value.ToString)
                Case Else
                    ' Missing or numeric cells become "0.00" and any other text is copied, so
                    ' "245.5" is sent as "0.00" while "ABC" stays "ABC"; cells 62, 63 and 64, the
                    ' volatility cells, become "".
                    If (mobjMWData(lintCounter) Is Nothing OrElse IsNumeric(mobjMWData(lintCounter).Value)) Then
                        If (lintCounter = 8 + 54 OrElse lintCounter = 8 + 55 OrElse lintCounter = 8 + 2 + 54) Then
                            lstrb61Message.Append("")
                        Else
                            lstrb61Message.Append("0.00")
                        End If
                    Else
                        lstrb61Message.Append(IIf(mobjMWData(lintCounter).Value Is Nothing, "", mobjMWData(lintCounter).Value))
                    End If
            End Select
            lstrb61Message.Append("|")
        Next

        Return lstrb61Message.ToString
    End Function

    ''' <summary>
    ''' Buy reads cell 16 and sell reads cell 19, the same cells the bid and ask volatilities fall
    ''' back to; an empty or non-numeric value gives 0.0.
    ''' </summary>
    Public Function getPrice(ByVal pblnIsBuy As Boolean) As Double
        Try
            If pblnIsBuy Then
                Return CDbl(mobjMWData(8 + 7 + 1).Value)
            Else
                Return CDbl(mobjMWData(8 + 10 + 1).Value)
            End If
        Catch ex As Exception
            Return 0.0
        End Try
    End Function

    ''' <summary>
    ''' Buy reads cell 15 and sell reads cell 18; a value that CInt cannot convert, including an
    ''' empty one, gives 0.
    ''' </summary>
    Public Function getQuantity(ByVal pblnIsBuy As Boolean) As Int32
        Try
            If pblnIsBuy Then
                Return CInt(mobjMWData(8 + 7).Value)
            Else
                Return CInt(mobjMWData(8 + 10).Value)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Sub StartAlert()
        If Not mobjMWData Is Nothing AndAlso mobjMWData.Length > 0 Then
            ' The previous timer is disposed first, so a new alert restarts the full duration
            ' rather than ending when an older alert's timeout fires.
            Dim lobjOldTimer As Timer = mobjTimer
            If Not lobjOldTimer Is Nothing Then
                lobjOldTimer.Dispose()
            End If
            ' A one-shot timer: the due time is AlertSelectionDuration seconds and
            ' Timeout.Infinite as the period stops it from repeating.
            mobjTimer = New System.Threading.Timer(AddressOf StopAlertSelection, Nothing, AlertSelectionDuration * 1000, Timeout.Infinite)
            ' Every existing cell is flagged, so the whole row shows the alert until
            ' StopAlertSelection clears it.
            For Each obj As MWData In MWDataArray
                If Not obj Is Nothing Then
                    obj.PromptAlert = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Timer callback, run on a thread-pool thread rather than the UI thread; it drops the timer
    ''' reference and clears the alert flag on every existing cell.
    ''' </summary>
    Private Sub StopAlertSelection(ByVal state As Object)
        If Not mobjTimer Is Nothing Then
            mobjTimer = Nothing
        End If

        For Each obj As MWData In MWDataArray
            If Not obj Is Nothing Then
                obj.PromptAlert = False
            End If
        Next
    End Sub


End Class
