Imports MultiLegMW.Constant
Imports Infrastructure

''' <summary>
''' Settings the market watches share: the interest and dividend rates, in percent, that the
''' option calculations use, and the user's colour file.
''' Each window's helper reads the watch the server or the local database answers ("~" records
''' of "|" fields: header "0||19", the watch info, "0||n|14" with n columns, "0||m|last" with the
''' 61 messages of the tokens, "0||rows|6*legs" with the token info of each row), keeps one MWRef
''' per token keyed "token^exchange^market" and fills the grid control with the same cells, so a
''' broadcast that updates a MWRef shows in every row that holds the token.
''' </summary>
Public Class MarketWatchHelper
    Public Shared mintIntrestRate As Double
    Public Shared mintDividentRate As Double
    Public Shared mstrMWColorFilePath As String

    ''' <summary>
    ''' The exchange id and the market id of each leg of this market watch, in leg order: the
    ''' scrip add bar and the screens opened from the watch start on them.
    ''' </summary>
    Public Property Exchanges As New ArrayList
    Public Property Markets As New ArrayList
    Public Property LegNames As New ArrayList

    Public Property GetDataFromServer As DataForStocks.GetDataForStocks
    Public Property MW_Datahash As New Hashtable
    Public Property MW_Formula_Columns As New ArrayList

    Public Property ID As String
    Public Property USID As String
    Public Property Name As String
    Public Property SegmentId As String
    Public Property Format As String
    Public Property FIELD1 As String
    Public Property FIELD2 As String
    Public Property FIELD3 As String
    Public Property FIELD4 As String
    Public Property Type As String
    Public Property Admin As String
    Public Property NoOfLegs As Integer
    Public Property MaxLegs As Integer

    Private mctlMarketWatch As MultiLegMW
    Private mobjCells As New List(Of MWData())
    Private mobjRows As New List(Of MWRow)

    ''' <summary>
    ''' Reads the watch; with pblnShow the grid control is filled and painted at once.
    ''' </summary>
    Public Sub New(ByVal pstrMarketWatchData As String, ByVal pctlMarketWatch As MultiLegMW, ByVal pblnShow As Boolean)
        Dim lstrRecords() As String = pstrMarketWatchData.Split("~"c)
        Dim lintRecord As Integer = 1
        Dim lstrInfo() As String = lstrRecords(lintRecord).Split("|"c)
        mctlMarketWatch = pctlMarketWatch
        ID = lstrInfo(0) : USID = lstrInfo(1) : Name = lstrInfo(2) : SegmentId = lstrInfo(3) : Format = lstrInfo(4)
        FIELD1 = lstrInfo(9) : FIELD2 = lstrInfo(10) : FIELD3 = lstrInfo(11) : FIELD4 = lstrInfo(12)
        Type = lstrInfo(14) : Admin = lstrInfo(15)
        NoOfLegs = CInt(Val(lstrInfo(16)))
        If NoOfLegs < 1 Then NoOfLegs = 1
        MaxLegs = NoOfLegs
        ReadLegs()

        ' The columns
        lintRecord += 1
        Dim lintColumns As Integer = CInt(lstrRecords(lintRecord).Split("|"c)(2))
        Dim lobjColumns As New List(Of MWColumn)
        ReDim mMW_Leg_Wise_Columns(NoOfLegs - 1)
        For lintLeg As Integer = 0 To NoOfLegs - 1
            mMW_Leg_Wise_Columns(lintLeg) = New ArrayList
        Next
        For lintColumn As Integer = 1 To lintColumns
            Dim lstrColumn() As String = lstrRecords(lintRecord + lintColumn).Split("|"c)
            Dim lobjColumn As New MWColumn
            lobjColumn.ID = CInt(Val(lstrColumn(0)))
            lobjColumn.FieldID = CInt(Val(lstrColumn(1)))
            lobjColumn.LegID = CInt(Val(lstrColumn(2)))
            lobjColumn.Position = lobjColumns.Count
            lobjColumn.Name = lstrColumn(4)
            If LegNames.Count > lobjColumn.LegID AndAlso CStr(LegNames(lobjColumn.LegID)).Trim <> "" AndAlso lstrColumn(5).Trim = "" Then
                lobjColumn.Name = LegNames(lobjColumn.LegID) & "." & lobjColumn.Name
            End If
            lobjColumn.FormulaText = lstrColumn(5)
            lobjColumn.Alignment = CType(Val(lstrColumn(7)), GridConstants.TextAlignment)
            lobjColumn.Width = If(Val(lstrColumn(8)) > 0, CLng(Val(lstrColumn(8))), 80)
            lobjColumn.MinWidth = 20
            lobjColumn.Type = CType(Val(lstrColumn(9)), GridConstants.DataType)
            lobjColumn.PositionInMessage = CInt(Val(lstrColumn(10)))
            lobjColumn.SortDirection = CType(Val(lstrColumn(11)), GridConstants.SortDirection)
            lobjColumn.SortSequence = CInt(Val(lstrColumn(12)))
            If lobjColumn.LegID < NoOfLegs Then mMW_Leg_Wise_Columns(lobjColumn.LegID).Add(lobjColumn)
            If lobjColumn.FormulaText.Trim <> "" Then MW_Formula_Columns.Add(lobjColumn)
            lobjColumns.Add(lobjColumn)
        Next
        mctlMarketWatch.MW_Columns_Array = lobjColumns.ToArray

        ' The 61 messages, then the rows
        lintRecord += lintColumns + 1
        lintRecord = ReadTokens(lstrRecords, lintRecord)
        For lintRecord = lintRecord + 1 To lstrRecords.Length - 1
            If lstrRecords(lintRecord).Trim <> "" Then AddGridRow(lstrRecords(lintRecord).Split("|"c))
        Next
        ShowRows(pblnShow)
    End Sub

    Private mMW_Leg_Wise_Columns As ArrayList()
    ''' <summary>The columns of each leg, in leg order.</summary>
    Public ReadOnly Property MW_Leg_Wise_Columns As ArrayList()
        Get
            Return mMW_Leg_Wise_Columns
        End Get
    End Property

    ''' <summary>
    ''' FIELD4 holds one "name^exchangeId^marketId" entry per leg, joined by commas.
    ''' </summary>
    Private Sub ReadLegs()
        Dim lstrLegs() As String = If(FIELD4, "").Split(","c)
        For lintLeg As Integer = 0 To NoOfLegs - 1
            Dim lstrLeg() As String = If(lintLeg < lstrLegs.Length, lstrLegs(lintLeg), "").Split("^"c)
            LegNames.Add(lstrLeg(0))
            Exchanges.Add(If(lstrLeg.Length > 1, lstrLeg(1), ""))
            Markets.Add(If(lstrLeg.Length > 2, lstrLeg(2), ""))
        Next
    End Sub

    ''' <summary>
    ''' Reads the 61 messages from pintRecord on into MW_Datahash and returns the record of the
    ''' header that follows them.
    ''' </summary>
    Private Function ReadTokens(ByVal pstrRecords() As String, ByVal pintRecord As Integer) As Integer
        Dim lintRecord As Integer = pintRecord + 1
        While lintRecord < pstrRecords.Length
            Dim lstrFields() As String = pstrRecords(lintRecord).Split("|"c)
            If lstrFields(0) <> Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT Then Exit While
            Dim lstrKey As String = lstrFields(4) & "^" & lstrFields(2) & "^" & lstrFields(3)
            If Not MW_Datahash.Contains(lstrKey) Then MW_Datahash.Add(lstrKey, New MWRef(lstrFields))
            lintRecord += 1
        End While
        Return lintRecord
    End Function

    ''' <summary>
    ''' Adds one grid row from its token info (six fields a leg); its cells are the cells of the
    ''' legs' MWRefs, and formula columns get cells of their own.
    ''' </summary>
    Private Sub AddGridRow(ByVal pstrTokenInfo() As String)
        Dim lobjRow As New MWRow(pstrTokenInfo)
        Dim lobjColumns() As MWColumn = mctlMarketWatch.MW_Columns_Array
        Dim lobjCells(lobjColumns.Length - 1) As MWData
        For lintLeg As Integer = 0 To lobjRow.KeysTEM.Length - 1
            Dim lobjRef As MWRef = CType(MW_Datahash(lobjRow.KeysTEM(lintLeg)), MWRef)
            If lobjRef IsNot Nothing Then
                lobjRef.Rows.Add(lobjRow)
                lobjRef.LegIDs.Add(lintLeg)
                lobjRow.FillRowData(lintLeg, lobjRef)
            End If
        Next
        For lintColumn As Integer = 0 To lobjColumns.Length - 1
            Dim lobjColumn As MWColumn = lobjColumns(lintColumn)
            Dim lobjRef As MWRef = Nothing
            If lobjColumn.FormulaText.Trim = "" AndAlso lobjColumn.LegID < lobjRow.KeysTEM.Length Then
                lobjRef = CType(MW_Datahash(lobjRow.KeysTEM(lobjColumn.LegID)), MWRef)
            End If
            If lobjRef IsNot Nothing AndAlso lobjColumn.PositionInMessage >= 0 AndAlso lobjColumn.PositionInMessage < lobjRef.MWDataArray.Length Then
                If lobjRef.MWDataArray(lobjColumn.PositionInMessage) Is Nothing Then
                    lobjRef.MWDataArray(lobjColumn.PositionInMessage) = New MWData("", lobjColumn.Type)
                End If
                lobjCells(lintColumn) = lobjRef.MWDataArray(lobjColumn.PositionInMessage)
            Else
                lobjCells(lintColumn) = New MWData("", lobjColumn.Type)
            End If
        Next
        lobjRow.PositionOnScreen = mobjRows.Count
        mobjRows.Add(lobjRow)
        mobjCells.Add(lobjCells)
        EvaluateFormulas(lobjRow, lobjCells)
    End Sub

    Private Sub ShowRows(ByVal pblnShow As Boolean)
        mctlMarketWatch.MW_Rows_Array = mobjRows.ToArray
        mctlMarketWatch.MWData_2D_Array = mobjCells.ToArray
        If pblnShow Then mctlMarketWatch.ShowMW()
    End Sub

    ''' <summary>
    ''' Adds the rows of an answer "0||legs|fields~61 messages~0||1|n~token info": the tokens
    ''' to MW_Datahash, the row to the end of the grid. False when the answer is not a success.
    ''' </summary>
    Public Function AddRow(ByVal pstrMessage As String) As Boolean
        Try
            If pstrMessage Is Nothing OrElse Not pstrMessage.StartsWith(Constants.General.SUCCESS_FLAG & "|") Then Return False
            Dim lstrRecords() As String = pstrMessage.Split("~"c)
            Dim lintRecord As Integer = ReadTokens(lstrRecords, 0)
            mobjRows = New List(Of MWRow)(mctlMarketWatch.MW_Rows_Array)
            mobjCells = New List(Of MWData())(mctlMarketWatch.MWData_2D_Array)
            For lintRecord = lintRecord + 1 To lstrRecords.Length - 1
                If lstrRecords(lintRecord).Trim <> "" Then AddGridRow(lstrRecords(lintRecord).Split("|"c))
            Next
            ShowRows(True)
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in MarketWatchHelper.AddRow " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Forgets the row pobjRow, once at pintRow: its tokens that no other row holds leave
    ''' MW_Datahash. With pblnDeleteFromControl the grid row is removed too.
    ''' </summary>
    Public Sub DeleteRow(ByVal pintRow As Integer, ByVal pobjRow As MWRow, ByVal pblnDeleteFromControl As Boolean)
        If pblnDeleteFromControl Then mctlMarketWatch.DeleteRow(pintRow)
        If pobjRow Is Nothing Then Exit Sub
        For Each lstrKey As String In pobjRow.KeysTEM
            Dim lobjRef As MWRef = CType(MW_Datahash(lstrKey), MWRef)
            If lobjRef IsNot Nothing Then
                Dim lintIndex As Integer = lobjRef.Rows.IndexOf(pobjRow)
                If lintIndex >= 0 Then
                    lobjRef.Rows.RemoveAt(lintIndex)
                    lobjRef.LegIDs.RemoveAt(lintIndex)
                End If
                If lobjRef.Rows.Count = 0 Then MW_Datahash.Remove(lstrKey)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies a broadcast message to the MWRef of its token (fields 4, 2 and 3) and repaints
    ''' the rows that hold it. Returns the MWRefs updated, or Nothing when the token is not here.
    ''' </summary>
    Public Function FillDatahash_BC_And_Attribute(ByRef pintRow As Short, ByVal pstrMessage As String) As ArrayList
        Dim lstrFields() As String = pstrMessage.Split("|"c)
        If lstrFields.Length < 5 Then Return Nothing
        Dim lobjRef As MWRef = CType(MW_Datahash(lstrFields(4) & "^" & lstrFields(2) & "^" & lstrFields(3)), MWRef)
        If lobjRef Is Nothing Then Return Nothing
        SyncLock lobjRef
            lobjRef.setAttributes(lstrFields, pstrMessage)
        End SyncLock
        For Each lobjRow As MWRow In lobjRef.Rows.ToArray
            pintRow = CShort(lobjRow.PositionOnScreen)
            mctlMarketWatch.RePaintRow(pintRow)
        Next
        Return New ArrayList From {lobjRef}
    End Function

    ''' <summary>
    ''' Evaluates the formula columns of every row that holds pobjMWRef and repaints them.
    ''' </summary>
    Public Sub EvaluateFormulasFromBroadcast(ByVal pobjMWRef As MWRef, ByVal pobjForm As Object)
        For Each lobjRow As MWRow In pobjMWRef.Rows.ToArray
            EvaluateFormulas(lobjRow, mctlMarketWatch.MWData_2D_Array(lobjRow.PositionOnScreen))
            mctlMarketWatch.RePaintRow(lobjRow.PositionOnScreen)
        Next
    End Sub

    Private Sub EvaluateFormulas(ByVal pobjRow As MWRow, ByVal pobjCells() As MWData)
        If MW_Formula_Columns.Count = 0 OrElse pobjRow.FormulaContext Is Nothing Then Exit Sub
        Dim lobjColumns() As MWColumn = mctlMarketWatch.MW_Columns_Array
        For lintColumn As Integer = 0 To lobjColumns.Length - 1
            If lobjColumns(lintColumn).FormulaText.Trim <> "" Then
                Try
                    pobjCells(lintColumn).Value = Math.Round(New FormulaParser(lobjColumns(lintColumn).FormulaText, pobjRow.FormulaContext, LegNames).Evaluate(), 2).ToString
                Catch ex As Exception
                    pobjCells(lintColumn).Value = ""
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads numbers, leg fields ("&lt;leg&gt;.&lt;column&gt;", the leg by number or name),
    ''' + - * /, unary minus and brackets.
    ''' </summary>
    Private Class FormulaParser
        Private ReadOnly mstrText As String
        Private ReadOnly mobjContext As EvaluationContext
        Private ReadOnly mobjLegNames As ArrayList
        Private mintPos As Integer

        Public Sub New(ByVal pstrText As String, ByVal pobjContext As EvaluationContext, ByVal pobjLegNames As ArrayList)
            mstrText = pstrText : mobjContext = pobjContext : mobjLegNames = pobjLegNames
        End Sub

        Public Function Evaluate() As Double
            Dim ldblValue As Double = Sum()
            SkipSpaces()
            If mintPos < mstrText.Length Then Throw New FormatException("Unexpected '" & mstrText(mintPos) & "' in " & mstrText)
            Return ldblValue
        End Function

        Private Sub SkipSpaces()
            While mintPos < mstrText.Length AndAlso Char.IsWhiteSpace(mstrText(mintPos))
                mintPos += 1
            End While
        End Sub

        Private Function Sum() As Double
            Dim ldblValue As Double = Product()
            Do
                SkipSpaces()
                If mintPos >= mstrText.Length Then Return ldblValue
                Select Case mstrText(mintPos)
                    Case "+"c : mintPos += 1 : ldblValue += Product()
                    Case "-"c : mintPos += 1 : ldblValue -= Product()
                    Case Else : Return ldblValue
                End Select
            Loop
        End Function

        Private Function Product() As Double
            Dim ldblValue As Double = Factor()
            Do
                SkipSpaces()
                If mintPos >= mstrText.Length Then Return ldblValue
                Select Case mstrText(mintPos)
                    Case "*"c : mintPos += 1 : ldblValue *= Factor()
                    Case "/"c : mintPos += 1 : ldblValue /= Factor()
                    Case Else : Return ldblValue
                End Select
            Loop
        End Function

        Private Function Factor() As Double
            SkipSpaces()
            If mintPos >= mstrText.Length Then Throw New FormatException("Formula ends early: " & mstrText)
            Dim lchrFirst As Char = mstrText(mintPos)
            If lchrFirst = "-"c Then mintPos += 1 : Return -Factor()
            If lchrFirst = "("c Then
                mintPos += 1
                Dim ldblValue As Double = Sum()
                SkipSpaces()
                If mintPos >= mstrText.Length OrElse mstrText(mintPos) <> ")"c Then Throw New FormatException("Missing ) in " & mstrText)
                mintPos += 1
                Return ldblValue
            End If
            Dim lintStart As Integer = mintPos
            While mintPos < mstrText.Length AndAlso "+-*/() ".IndexOf(mstrText(mintPos)) < 0
                mintPos += 1
            End While
            Dim lstrToken As String = mstrText.Substring(lintStart, mintPos - lintStart)
            Dim ldblNumber As Double
            If Double.TryParse(lstrToken, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, ldblNumber) Then Return ldblNumber
            Dim lintDot As Integer = lstrToken.IndexOf("."c)
            If lintDot > 0 AndAlso mobjLegNames.Contains(lstrToken.Substring(0, lintDot)) Then
                lstrToken = mobjLegNames.IndexOf(lstrToken.Substring(0, lintDot)) & lstrToken.Substring(lintDot)
            End If
            Dim lobjCell As MWData = TryCast(mobjContext.GetVarValue(lstrToken), MWData)
            If lobjCell Is Nothing Then Throw New FormatException("Unknown field " & lstrToken)
            Return If(IsNumeric(lobjCell.Value), CDbl(lobjCell.Value), 0.0)
        End Function
    End Class

    Public Function getMarketWatchControl() As MultiLegMW
        Return mctlMarketWatch
    End Function

    Public Function getExcelWorkSheet() As Object
        Return mctlMarketWatch.getExcelWorkSheet
    End Function

    ''' <summary>
    ''' The key of the leg under the cursor, "-1" when the watch has no rows.
    ''' </summary>
    Public Function getCurrentlySelectedLegsKey() As String
        If mctlMarketWatch.MaxRow = 0 Then Return "-1"
        Return mctlMarketWatch.GetCurrentKey
    End Function

    ''' <summary>
    ''' The keys of every leg of the row under the cursor.
    ''' </summary>
    Public Function getCurrentKeys() As String()
        If mctlMarketWatch.MaxRow = 0 Then Return New String() {}
        Return mctlMarketWatch.GetCurrentKeys.Split("~"c)
    End Function

    Public Property MW_SearchColumn As String
        Get
            Return mctlMarketWatch.SearchColumn
        End Get
        Set(ByVal value As String)
            mctlMarketWatch.SearchColumn = value
        End Set
    End Property

    ''' <summary>
    ''' The line an Excel sheet paints for one token: the sheet's name, the key, then the cells.
    ''' </summary>
    Public Function GetPaintExcelMessage(ByVal pstrSheetName As String, ByVal pobjMWRef As MWRef) As String
        Dim lobjCells = pobjMWRef.MWDataArray.Select(Function(c) If(c Is Nothing, "", c.Value))
        Return pstrSheetName & "|" & pobjMWRef.MWDataArray(4).Value & "^" & pobjMWRef.MWDataArray(2).Value & "^" & pobjMWRef.MWDataArray(3).Value & "|" & String.Join("|", lobjCells)
    End Function

    ''' <summary>
    ''' Gives the grid the colours of the user's colour file, when there is one.
    ''' </summary>
    Public Sub LoadUserSelectedColors()
        If String.IsNullOrEmpty(mstrMWColorFilePath) OrElse Not IO.File.Exists(mstrMWColorFilePath) Then Exit Sub
        Dim lstrLine As String = IO.File.ReadAllLines(mstrMWColorFilePath).FirstOrDefault
        If String.IsNullOrWhiteSpace(lstrLine) Then Exit Sub
        Dim lobjColors As New clsReadColors(lstrLine)
        With mctlMarketWatch
            .RowSelectBGColor = lobjColors.RowSelectBGColor
            .CellSelectBGColor = lobjColors.CellSelectColor
            .GridBGColor = lobjColors.GridBGColor
            .GridFGColor = lobjColors.GridFGColor
            .CellUpFillBGColor = lobjColors.CellUpFillBGColor
            .CellUpFillFGColor = lobjColors.CellUpFillFGColor
            .CellUpFontColor = lobjColors.CellUpFontColor
            .CellDownFillBGColor = lobjColors.CellDownFillBGColor
            .CellDownFillFGColor = lobjColors.CellDownFillFGColor
            .CellDownFontColor = lobjColors.CellDownFontColor
            .CellNochangeFillBGColor = lobjColors.CellNochangeFillBGColor
            .CellNochangeFillFGColor = lobjColors.CellNochangeFillFGColor
            .CellNoChangeFontColor = lobjColors.CellNoChangeFontColor
            .GridFont = lobjColors.GridFont
            .GridLinesColor = lobjColors.GridLinesColor
            .ScripAlertBGColor = lobjColors.ScripAlertBGColor
        End With
    End Sub
End Class
