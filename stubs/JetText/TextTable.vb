' Stand-in (not part of the product) for the Jet OLEDB text driver's SQL engine: runs the statements
' the charts program and ZALRORO's User send to their comma-separated files. SELECT [DISTINCT]
' [TOP n] items FROM table [WHERE conditions] [ORDER BY column], where an item is a column, a
' number, FORMAT(column,'format') [As name], Max(item) or count(*); such SELECTs joined by UNION
' (rows that repeat dropped), whose ORDER BY orders the whole; DELETE FROM table [WHERE conditions].
' A condition compares a column or UCASE(column) with a value (=, <>, <, >, <=, >=, LIKE with % and
' _, or BETWEEN value AND value) and conditions are joined by AND; a value is a number, 'text',
' #date# (day first, as the program writes it), a date or ?, the command's next parameter. Text
' compares without case, as in Jet, so UCASE(column) is the column. The fields of the files are read
' as numbers or dates where they are ones, else as text.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class TextTable

        ''' <summary>
        ''' Only one ORDER BY column, ascending, is taken here. A trailing DESC or a second column
        ''' makes the whole pattern fail, and the SELECT throws as a syntax error, whereas Jet sorts
        ''' by several columns in either direction.
        ''' </summary>
        Private Shared ReadOnly SELECT_SQL As New Regex("^\s*SELECT\s+(?<distinct>DISTINCT\s+)?(?:TOP\s+(?<top>\d+)\s+)?(?<items>.+?)\s+FROM\s+(?<table>\S+)(?:\s+WHERE\s+(?<where>.+?))?(?:\s+ORDER\s+BY\s+(?<order>\w+))?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly DELETE_SQL As New Regex("^\s*DELETE\s+FROM\s+(?<table>\S+)(?:\s+WHERE\s+(?<where>.+?))?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly UNION_SQL As New Regex("\s+UNION\s+", RegexOptions.IgnoreCase)
        Private Shared ReadOnly UNION_ORDER As New Regex("\s+ORDER\s+BY\s+(?<order>\w+)\s*$", RegexOptions.IgnoreCase)
        ''' <summary>
        ''' Conditions can only be joined by AND, with no OR, NOT or brackets, though Jet accepts
        ''' all of these. Anything else fails this pattern, and the WHERE throws.
        ''' </summary>
        Private Shared ReadOnly CONDITION As New Regex("^\s*(?:UCASE\s*\(\s*(?<column>\w+)\s*\)|(?<column>\w+))\s*(?:BETWEEN\s+(?<low>\S+)\s+AND\s+(?<high>\S+)|(?<op><=|>=|<>|<|>|=|LIKE(?=\s))\s*(?<value>\S+))\s*(?:AND\s+|$)", RegexOptions.IgnoreCase)
        Private Shared ReadOnly ITEM_ALIAS As New Regex("^(?<expression>.+?)\s+AS\s+(?<name>\w+)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly AGGREGATE_CALL As New Regex("^(?<function>MAX|COUNT)\s*\((?<argument>.*)\)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly FORMAT_CALL As New Regex("^FORMAT\s*\(\s*(?<column>\w+)\s*,\s*'(?<format>[^']*)'\s*\)$", RegexOptions.IgnoreCase)

        Private Class Table
            Public Columns As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            Public Rows As New List(Of Object())
            Public Lines As New List(Of String)
        End Class

        Private Sub New()
        End Sub

        ''' <summary>Runs a SELECT, or SELECTs joined by UNION; the ? marks take the parameters in their order.</summary>
        Public Shared Function Run(ByVal pobjConnection As OleDbConnection, ByVal pstrSql As String, Optional ByVal pobjParameters As IEnumerable(Of Object) = Nothing) As DataTable
            Dim lobjParameters As New Queue(Of Object)(If(pobjParameters, New Object() {}))
            Dim lstrSelects() As String = UNION_SQL.Split(pstrSql)
            If lstrSelects.Length = 1 Then Return RunSelect(pobjConnection, pstrSql, lobjParameters)
            ' The ORDER BY after the last SELECT orders the whole answer, by a column of the first.
            Dim lobjOrder As Match = UNION_ORDER.Match(lstrSelects(lstrSelects.Length - 1))
            If lobjOrder.Success Then lstrSelects(lstrSelects.Length - 1) = lstrSelects(lstrSelects.Length - 1).Substring(0, lobjOrder.Index)
            Dim lobjResult As DataTable = Nothing
            Dim lobjSeen As New HashSet(Of String)
            For Each lstrSelect As String In lstrSelects
                Dim lobjPart As DataTable = RunSelect(pobjConnection, lstrSelect, lobjParameters)
                If lobjResult Is Nothing Then lobjResult = lobjPart.Clone
                For Each lobjRow As DataRow In lobjPart.Rows
                    If lobjSeen.Add(String.Join(ChrW(0), lobjRow.ItemArray.Select(Function(v) Convert.ToString(v, CultureInfo.InvariantCulture)))) Then lobjResult.Rows.Add(lobjRow.ItemArray)
                Next
            Next
            If lobjOrder.Success Then
                Dim lintOrder As Integer = lobjResult.Columns(lobjOrder.Groups("order").Value).Ordinal
                Dim lobjRows As List(Of Object()) = lobjResult.Rows.Cast(Of DataRow).Select(Function(r) r.ItemArray).OrderBy(Function(r) r(lintOrder), Comparer(Of Object).Create(AddressOf CompareValues)).ToList
                lobjResult.Rows.Clear()
                lobjRows.ForEach(Sub(r) lobjResult.Rows.Add(r))
            End If
            Return lobjResult
        End Function

        Private Shared Function RunSelect(ByVal pobjConnection As OleDbConnection, ByVal pstrSql As String, ByVal pobjParameters As Queue(Of Object)) As DataTable
            Dim lobjMatch As Match = SELECT_SQL.Match(pstrSql)
            If Not lobjMatch.Success Then Throw New OleDbException("Syntax error in query: " & pstrSql)
            Dim lobjTable As Table = Read(pobjConnection.TableFile(lobjMatch.Groups("table").Value))
            Dim lobjRows As List(Of Object()) = Where(lobjTable, lobjMatch.Groups("where").Value, pobjParameters)
            If lobjMatch.Groups("order").Success Then
                Dim lintOrder As Integer = ColumnIndex(lobjTable, lobjMatch.Groups("order").Value)
                lobjRows = lobjRows.OrderBy(Function(r) r(lintOrder), Comparer(Of Object).Create(AddressOf CompareValues)).ToList
            End If
            ' This takes exactly n rows. Jet's TOP also keeps every row that ties with the last
            ' one on the ORDER BY column, so it can return more.
            If lobjMatch.Groups("top").Success Then lobjRows = lobjRows.Take(CInt(lobjMatch.Groups("top").Value)).ToList

            Dim lobjResult As New DataTable
            Dim lobjItems As New List(Of String)
            For Each lstrItem As String In SplitItems(lobjMatch.Groups("items").Value)
                Dim lobjAlias As Match = ITEM_ALIAS.Match(lstrItem)
                Dim lstrName As String = If(lobjAlias.Success, lobjAlias.Groups("name").Value, If(Regex.IsMatch(lstrItem, "^\w+$") AndAlso Not IsNumeric(lstrItem), lstrItem, "Expr" & (1000 + lobjItems.Count)))
                lobjItems.Add(If(lobjAlias.Success, lobjAlias.Groups("expression").Value, lstrItem))
                ' A column named twice is reached under its name at its first place, as Jet does.
                While lobjResult.Columns.Contains(lstrName)
                    lstrName &= "1"
                End While
                lobjResult.Columns.Add(lstrName, GetType(Object))
            Next

            If lobjItems.Exists(Function(i) AGGREGATE_CALL.IsMatch(i)) Then
                lobjResult.Rows.Add(lobjItems.Select(Function(i) Aggregate(lobjTable, lobjRows, i)).ToArray)
            Else
                Dim lobjSeen As New HashSet(Of String)
                For Each lobjRow As Object() In lobjRows
                    Dim lobjValues As Object() = lobjItems.Select(Function(i) Evaluate(lobjTable, lobjRow, i)).ToArray
                    If lobjMatch.Groups("distinct").Success AndAlso Not lobjSeen.Add(String.Join(ChrW(0), lobjValues.Select(Function(v) Convert.ToString(v, CultureInfo.InvariantCulture)))) Then Continue For
                    lobjResult.Rows.Add(lobjValues)
                Next
            End If
            Return lobjResult
        End Function

        ''' <summary>Removes the rows that meet the conditions from the file; answers how many.</summary>
        Public Shared Function Delete(ByVal pobjConnection As OleDbConnection, ByVal pstrSql As String) As Integer
            ' Jet's text driver refuses DELETE on a text table with an error. Here the rows are
            ' removed by rewriting the file with the header and the lines of the rows that are
            ' kept. The command's parameters are not passed, so a ? in the conditions meets an
            ' empty queue and Dequeue throws InvalidOperationException.
            Dim lobjMatch As Match = DELETE_SQL.Match(pstrSql)
            If Not lobjMatch.Success Then Throw New OleDbException("Syntax error in query: " & pstrSql)
            Dim lstrFile As String = pobjConnection.TableFile(lobjMatch.Groups("table").Value)
            Dim lobjTable As Table = Read(lstrFile)
            Dim lobjDeleted As List(Of Object()) = Where(lobjTable, lobjMatch.Groups("where").Value, New Queue(Of Object))
            If lobjDeleted.Count > 0 Then
                Dim lobjKept As New List(Of String) From {lobjTable.Lines(0)}
                For intRow As Integer = 0 To lobjTable.Rows.Count - 1
                    If Not lobjDeleted.Contains(lobjTable.Rows(intRow)) Then lobjKept.Add(lobjTable.Lines(intRow + 1))
                Next
                Global.System.IO.File.WriteAllLines(lstrFile, lobjKept)
            End If
            Return lobjDeleted.Count
        End Function

        ''' <summary>The header line names the columns; each other line that is not blank is a row.</summary>
        Private Shared Function Read(ByVal pstrFile As String) As Table
            Dim lobjTable As New Table
            For Each lstrLine As String In Global.System.IO.File.ReadAllLines(pstrFile)
                If lstrLine.Trim.Length = 0 Then Continue For
                ' Fields are split at every comma, and quote marks stay in the value. Jet's
                ' delimited text driver takes a double-quoted field as one value, commas included,
                ' and drops the quotes.
                Dim lstrFields() As String = lstrLine.Split(","c)
                If lobjTable.Lines.Count = 0 Then
                    For intField As Integer = 0 To lstrFields.Length - 1
                        lobjTable.Columns(lstrFields(intField).Trim) = intField
                    Next
                Else
                    Dim lobjRow(lobjTable.Columns.Count - 1) As Object
                    For intField As Integer = 0 To lobjRow.Length - 1
                        lobjRow(intField) = If(intField < lstrFields.Length, Value(lstrFields(intField)), DBNull.Value)
                    Next
                    lobjTable.Rows.Add(lobjRow)
                End If
                lobjTable.Lines.Add(lstrLine)
            Next
            Return lobjTable
        End Function

        ''' <summary>A field as a whole number, a number, a date or text; an empty field is null.</summary>
        Private Shared Function Value(ByVal pstrText As String) As Object
            Dim lstrText As String = pstrText.Trim
            Dim llngValue As Long, ldblValue As Double, ldtmValue As DateTime
            If lstrText.Length = 0 Then Return DBNull.Value
            ' Each field is typed on its own, so one column can hold numbers, dates and text in
            ' different rows. Jet gives a column a single type, guessed from the first rows it
            ' scans.
            If Long.TryParse(lstrText, NumberStyles.Integer, CultureInfo.InvariantCulture, llngValue) Then Return llngValue
            If Double.TryParse(lstrText, NumberStyles.Float, CultureInfo.InvariantCulture, ldblValue) Then Return ldblValue
            If DateTime.TryParse(lstrText, CultureInfo.InvariantCulture, DateTimeStyles.None, ldtmValue) Then Return ldtmValue
            Return lstrText
        End Function

        ''' <summary>A value written in the statement.</summary>
        Private Shared Function Literal(ByVal pstrText As String) As Object
            If pstrText.Length > 1 AndAlso pstrText.StartsWith("#") AndAlso pstrText.EndsWith("#") Then
                Dim lstrDate As String = pstrText.Trim("#"c)
                Dim ldtmValue As DateTime
                ' Dates are read day first, so #03/04/2020# is 3 April here. Jet reads such a
                ' literal month first, as 4 March, and turns to day first only when the month
                ' would pass 12.
                If DateTime.TryParseExact(lstrDate, {"dd/MM/yyyy", "dd/MM/yyyy HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, ldtmValue) Then Return ldtmValue
                Return DateTime.Parse(lstrDate, CultureInfo.InvariantCulture)
            End If
            If pstrText.Length > 1 AndAlso pstrText.StartsWith("'") AndAlso pstrText.EndsWith("'") Then Return pstrText.Substring(1, pstrText.Length - 2)
            Return Value(pstrText)
        End Function

        Private Shared Function ColumnIndex(ByVal pobjTable As Table, ByVal pstrColumn As String) As Integer
            Dim lintIndex As Integer
            If Not pobjTable.Columns.TryGetValue(pstrColumn.Trim, lintIndex) Then Throw New OleDbException("No value given for one or more required parameters: " & pstrColumn)
            Return lintIndex
        End Function

        ''' <summary>The rows that meet every condition.</summary>
        Private Shared Function Where(ByVal pobjTable As Table, ByVal pstrConditions As String, ByVal pobjParameters As Queue(Of Object)) As List(Of Object())
            Dim lobjRows As New List(Of Object())(pobjTable.Rows)
            Dim lstrRest As String = pstrConditions.Trim
            While lstrRest.Length > 0
                Dim lobjMatch As Match = CONDITION.Match(lstrRest)
                If Not lobjMatch.Success Then Throw New OleDbException("Syntax error in WHERE clause: " & pstrConditions)
                Dim lintColumn As Integer = ColumnIndex(pobjTable, lobjMatch.Groups("column").Value)
                If lobjMatch.Groups("op").Success Then
                    Dim lobjValue As Object = If(lobjMatch.Groups("value").Value = "?", pobjParameters.Dequeue, Literal(lobjMatch.Groups("value").Value))
                    Dim lstrOperator As String = lobjMatch.Groups("op").Value
                    If lstrOperator.Equals("LIKE", StringComparison.OrdinalIgnoreCase) Then
                        Dim lobjPattern As New Regex("^" & Regex.Escape(Convert.ToString(lobjValue, CultureInfo.InvariantCulture)).Replace("%", ".*").Replace("_", ".") & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                        lobjRows = lobjRows.FindAll(Function(r) Not IsDBNull(r(lintColumn)) AndAlso lobjPattern.IsMatch(Convert.ToString(r(lintColumn), CultureInfo.InvariantCulture)))
                    Else
                        lobjRows = lobjRows.FindAll(Function(r) Meets(CompareValues(r(lintColumn), lobjValue), lstrOperator) AndAlso Not IsDBNull(r(lintColumn)))
                    End If
                Else
                    Dim lobjLow As Object = Literal(lobjMatch.Groups("low").Value), lobjHigh As Object = Literal(lobjMatch.Groups("high").Value)
                    lobjRows = lobjRows.FindAll(Function(r) Not IsDBNull(r(lintColumn)) AndAlso CompareValues(r(lintColumn), lobjLow) >= 0 AndAlso CompareValues(r(lintColumn), lobjHigh) <= 0)
                End If
                lstrRest = lstrRest.Substring(lobjMatch.Length)
            End While
            Return lobjRows
        End Function

        Private Shared Function Meets(ByVal pintComparison As Integer, ByVal pstrOperator As String) As Boolean
            Select Case pstrOperator
                Case "=" : Return pintComparison = 0
                Case "<>" : Return pintComparison <> 0
                Case "<" : Return pintComparison < 0
                Case ">" : Return pintComparison > 0
                Case "<=" : Return pintComparison <= 0
                Case Else : Return pintComparison >= 0
            End Select
        End Function

        ''' <summary>Nulls first; dates with dates, numbers with numbers, anything else as text.</summary>
        Private Shared Function CompareValues(ByVal pobjFirst As Object, ByVal pobjSecond As Object) As Integer
            If IsDBNull(pobjFirst) OrElse IsDBNull(pobjSecond) Then Return IsDBNull(pobjSecond).CompareTo(IsDBNull(pobjFirst))
            If TypeOf pobjFirst Is DateTime AndAlso TypeOf pobjSecond Is DateTime Then Return CDate(pobjFirst).CompareTo(CDate(pobjSecond))
            If IsNumeric(pobjFirst) AndAlso IsNumeric(pobjSecond) AndAlso Not TypeOf pobjFirst Is String AndAlso Not TypeOf pobjSecond Is String Then Return CDbl(pobjFirst).CompareTo(CDbl(pobjSecond))
            Return String.Compare(Convert.ToString(pobjFirst, CultureInfo.InvariantCulture), Convert.ToString(pobjSecond, CultureInfo.InvariantCulture), StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>A column, a number or FORMAT(column,'format') on one row.</summary>
        Private Shared Function Evaluate(ByVal pobjTable As Table, ByVal pobjRow As Object(), ByVal pstrItem As String) As Object
            Dim lobjFormat As Match = FORMAT_CALL.Match(pstrItem.Trim)
            If lobjFormat.Success Then
                Dim lobjValue As Object = pobjRow(ColumnIndex(pobjTable, lobjFormat.Groups("column").Value))
                If IsDBNull(lobjValue) Then Return lobjValue
                Return Format(lobjValue, lobjFormat.Groups("format").Value)
            End If
            If IsNumeric(pstrItem) Then Return Value(pstrItem)
            Return pobjRow(ColumnIndex(pobjTable, pstrItem))
        End Function

        ''' <summary>count(*) or Max(item) over the rows; Max of no rows is null.</summary>
        Private Shared Function Aggregate(ByVal pobjTable As Table, ByVal pobjRows As List(Of Object()), ByVal pstrItem As String) As Object
            Dim lobjMatch As Match = AGGREGATE_CALL.Match(pstrItem.Trim)
            If Not lobjMatch.Success Then Throw New OleDbException("You tried to execute a query that does not include the specified expression '" & pstrItem & "' as part of an aggregate function.")
            If lobjMatch.Groups("function").Value.Equals("COUNT", StringComparison.OrdinalIgnoreCase) Then Return pobjRows.Count
            Dim lobjMax As Object = DBNull.Value
            For Each lobjRow As Object() In pobjRows
                Dim lobjValue As Object = Evaluate(pobjTable, lobjRow, lobjMatch.Groups("argument").Value.Trim)
                If CompareValues(lobjValue, lobjMax) > 0 Then lobjMax = lobjValue
            Next
            Return lobjMax
        End Function

        ''' <summary>The items of a select list: commas inside brackets or quotes do not part them.</summary>
        Private Shared Function SplitItems(ByVal pstrItems As String) As List(Of String)
            Dim lobjItems As New List(Of String)
            Dim lintDepth As Integer = 0, lblnQuoted As Boolean = False, lintStart As Integer = 0
            For intChar As Integer = 0 To pstrItems.Length - 1
                Select Case pstrItems(intChar)
                    Case "'"c : lblnQuoted = Not lblnQuoted
                    Case "("c : If Not lblnQuoted Then lintDepth += 1
                    Case ")"c : If Not lblnQuoted Then lintDepth -= 1
                    Case ","c
                        If Not lblnQuoted AndAlso lintDepth = 0 Then
                            lobjItems.Add(pstrItems.Substring(lintStart, intChar - lintStart).Trim)
                            lintStart = intChar + 1
                        End If
                End Select
            Next
            lobjItems.Add(pstrItems.Substring(lintStart).Trim)
            Return lobjItems
        End Function

    End Class

End Namespace
