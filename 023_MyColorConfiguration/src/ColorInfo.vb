' Stores and loads color rules. Each ColorInfo pairs a description, form id, column and comparison
' text with back and fore colors, a font and a priority, and is saved as one row of the ColorInfo
' table. Every database operation has two overloads, one for a SQLite connection and one for a SQL
' Server connection, which differ mainly in command types and in the helper that builds the SQL
' text. Writes fill two parallel arrays, column names from mobjTable and formatted values, indexed
' by ColorInfoStructure, and pass them to a query builder, while reads go through
' SetColorInfoData. Colors are stored as ARGB integers, and fonts as comma-separated text that
' FontToString writes and StringToFont reads back. New rows take their ID from GetMaxID, which
' AddInfo calls before every insert.
Imports System.Drawing
Imports Finisar.SQLite
Imports System.Data.SqlClient
Imports Infrastructure.Interfaces
Imports System.Text
Imports Infrastructure
Imports Utilities
''' <summary>
''' An instance only holds data; all persistence is in Shared methods that take a connection from
''' the caller, and none of them opens or closes it.
''' </summary>
Public Class ColorInfo
    Private mintID As Integer
    ''' <summary>
    ''' Gives each column its position in the field and value arrays and in mobjTable. Numbering
    ''' starts at 1, so position 0 stays unused. SIZE equals the last position (14), so arrays
    ''' declared with SIZE as upper bound have slots 0 to 14.
    ''' </summary>
    Public Enum ColorInfoStructure
        Id = 1
        FormId = 2
        Description = 3
        ColumnIdentifier = 4
        CompareValue = 5
        CompareCondition = 6
        BackColor = 7
        ForeColor = 8
        Font = 9
        ControlName = 10
        Priority = 11
        ColumnId = 12
        ShowInfo = 13
        IsListView = 14
        SIZE = ColorInfoStructure.IsListView
    End Enum

    ''' <summary>
    ''' Column names indexed by ColorInfoStructure, with the empty entry at 0 filling the slot no
    ''' enum value uses. The order must match the enum, because names are looked up by enum value
    ''' both when writing and when reading rows. The CompareCondition column feeds the
    ''' ComparisonCondition property.
    ''' </summary>
    Private Shared mobjTable() As String = {"", "Id", "FormId", "Description", "ColumnIdentifier", "CompareValue", "CompareCondition", "BackColor", "ForeColor", "Font", "ControlName", "Priority", "ColumnId", "ShowInfo", "IsListView"}
    ''' <summary>
    ''' Positions of the three parts in the comma-separated font text; FontToString writes them in
    ''' this order and StringToFont reads them by these values.
    ''' </summary>
    Public Enum FontParameters
        FontFamilyName
        FontSize
        FontStyle
    End Enum

    ''' <summary>
    ''' Explicit property over mintID. AddInfo overwrites it with the next free ID before inserting,
    ''' and SetColorInfoData fills it from the row.
    ''' </summary>
    Property ID() As Integer
        Get
            Return mintID
        End Get
        Set(ByVal pintValue As Integer)
            mintID = pintValue
        End Set
    End Property
    Public Property FormId As Integer
    Public Property Description As String
    Public Property ColumnIdentifier As String
    ''' <summary>
    ''' CompareValue and ComparisonCondition are stored and read as plain text; nothing in this
    ''' class evaluates them.
    ''' </summary>
    Public Property CompareValue As String
    Public Property ComparisonCondition As String
    ''' <summary>
    ''' Colors are saved as their ToArgb integer and rebuilt with Color.FromArgb. That keeps the
    ''' ARGB value but not a known-color name, so a read-back red compares unequal to Color.Red even
    ''' though it draws the same.
    ''' </summary>
    Public Property BackColor As Color
    Public Property ForeColor As Color
    ''' <summary>
    ''' Must be set before saving, because FontToString reads its family, size and style. A Nothing
    ''' font throws inside the save method's Try, which then logs and returns False.
    ''' </summary>
    Public Property Font As Font
    Public Property ControlName As String
    ''' <summary>
    ''' Written through the numeric formatter and read with Integer.Parse, so the stored value must
    ''' be a whole number.
    ''' </summary>
    Public Property Priority As Integer
    ''' <summary>
    ''' The three flags are written through GetSQLStringValue and read back with Boolean.Parse. A
    ''' stored value that Boolean.Parse rejects leaves the flag at its current value, which is False
    ''' on a fresh object.
    ''' </summary>
    Public Property ColumnId As Boolean
    ''' <summary>
    ''' GetColorInfo returns only rows whose ShowInfo text equals true, ignoring case.
    ''' </summary>
    Public Property ShowInfo As Boolean
    Public Property IsListView As Boolean

    ''' <summary>
    ''' Lets list and combo controls that display items through ToString show the rule's
    ''' description.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    ''' <summary>
    ''' Updates each item through the single-item overload. That overload catches its own errors and
    ''' its Boolean result is not examined here, so True only means the loop ran to the end. A
    ''' Nothing connection or collection falls through without a Return and yields False, the
    ''' Boolean default.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjCollection As ColorInfoCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjCollection IsNot Nothing Then
            Try
                Dim objColorInfo As ColorInfo
                For Each objColorInfo In pobjCollection
                    EditInfo(pobjConnection, objColorInfo)
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Same loop for a SQL Server connection; each item runs as its own command, so rows updated
    ''' before a failure stay updated.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SqlConnection, ByVal pobjCollection As ColorInfoCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjCollection IsNot Nothing Then
            Try
                Dim objColorInfo As ColorInfo
                For Each objColorInfo In pobjCollection
                    EditInfo(pobjConnection, objColorInfo)
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Rewrites the row whose Id matches pobjColorInfo.ID with all of the object's current values.
    ''' Column names and formatted values sit at the same ColorInfoStructure position in two arrays,
    ''' which the update builder receives together with the positions of Id and of the last column.
    ''' Returns True once the command has run, False on any logged exception, and False through the
    ''' Boolean default when either argument is Nothing.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SQLiteCommand = Nothing
            ' An upper bound of SIZE gives 15 slots, 0 to 14; slot 0 stays Nothing because no
            ' column uses it.
            Dim strField(ColorInfoStructure.SIZE) As String
            Dim strValue(ColorInfoStructure.SIZE) As String

            Try
                objCommand = pobjConnection.CreateCommand()
                ' Each column name goes to the same index its value will take in strValue, because
                ' the builder pairs names and values by index.
                strField(ColorInfoStructure.Id) = mobjTable(ColorInfoStructure.Id)
                strField(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
                strField(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
                strField(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
                strField(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
                strField(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
                strField(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
                strField(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
                strField(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
                strField(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
                strField(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
                strField(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
                strField(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
                strField(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)

                ' ID and Priority go through the numeric formatter. Everything else goes through
                ' the string formatter, including FormId, the ARGB color integers and the three
                ' flags.
                strValue(ColorInfoStructure.Id) = GetSQLNumericValue(pobjColorInfo.ID)
                strValue(ColorInfoStructure.FormId) = GetSQLStringValue(pobjColorInfo.FormId)
                strValue(ColorInfoStructure.Description) = GetSQLStringValue(pobjColorInfo.Description)
                strValue(ColorInfoStructure.ColumnIdentifier) = GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                strValue(ColorInfoStructure.CompareValue) = GetSQLStringValue(pobjColorInfo.CompareValue)
                strValue(ColorInfoStructure.CompareCondition) = GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                ' For example, an opaque red back color is written as its ToArgb value, -65536.
                strValue(ColorInfoStructure.BackColor) = GetSQLStringValue(pobjColorInfo.BackColor.ToArgb())
                strValue(ColorInfoStructure.ForeColor) = GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb())
                ' The font is first flattened to family, size and style text by FontToString, then
                ' formatted like any other string.
                strValue(ColorInfoStructure.Font) = GetSQLStringValue(FontToString(pobjColorInfo.Font))
                strValue(ColorInfoStructure.ControlName) = GetSQLStringValue(pobjColorInfo.ControlName)
                strValue(ColorInfoStructure.Priority) = GetSQLNumericValue(pobjColorInfo.Priority)
                strValue(ColorInfoStructure.ColumnId) = GetSQLStringValue(pobjColorInfo.ColumnId)
                strValue(ColorInfoStructure.ShowInfo) = GetSQLStringValue(pobjColorInfo.ShowInfo)
                strValue(ColorInfoStructure.IsListView) = GetSQLStringValue(pobjColorInfo.IsListView)
                ' The SQLite text comes from the unqualified GetUpdateQuery, and the SQL Server
                ' overload uses LocalDbUtilitySQL.GetUpdateQuery with an extra True. Both receive
                ' the two arrays plus the Id and IsListView positions.
                Dim strQuery As String = GetUpdateQuery("ColorInfo", strField, strValue, ColorInfoStructure.Id, ColorInfoStructure.IsListView)
                objCommand.CommandText = strQuery
                ' The affected row count is not checked, so an ID with no matching row still
                ' returns True.
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in Editinfo " & ex.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try

        End If

    End Function
    ''' <summary>
    ''' SQL Server version of the update, with the same field and value arrays. The query text comes
    ''' from LocalDbUtilitySQL with a trailing True, and errors are logged with a different prefix.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SqlConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SqlCommand = Nothing
            Dim strField(ColorInfoStructure.SIZE) As String
            Dim strValue(ColorInfoStructure.SIZE) As String

            Try
                objCommand = pobjConnection.CreateCommand()
                strField(ColorInfoStructure.Id) = mobjTable(ColorInfoStructure.Id)
                strField(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
                strField(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
                strField(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
                strField(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
                strField(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
                strField(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
                strField(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
                strField(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
                strField(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
                strField(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
                strField(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
                strField(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
                strField(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)

                strValue(ColorInfoStructure.Id) = GetSQLNumericValue(pobjColorInfo.ID)
                strValue(ColorInfoStructure.FormId) = GetSQLStringValue(pobjColorInfo.FormId)
                strValue(ColorInfoStructure.Description) = GetSQLStringValue(pobjColorInfo.Description)
                strValue(ColorInfoStructure.ColumnIdentifier) = GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                strValue(ColorInfoStructure.CompareValue) = GetSQLStringValue(pobjColorInfo.CompareValue)
                strValue(ColorInfoStructure.CompareCondition) = GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                strValue(ColorInfoStructure.BackColor) = GetSQLStringValue(pobjColorInfo.BackColor.ToArgb())
                strValue(ColorInfoStructure.ForeColor) = GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb())
                strValue(ColorInfoStructure.Font) = GetSQLStringValue(FontToString(pobjColorInfo.Font))
                strValue(ColorInfoStructure.ControlName) = GetSQLStringValue(pobjColorInfo.ControlName)
                strValue(ColorInfoStructure.Priority) = GetSQLNumericValue(pobjColorInfo.Priority)
                strValue(ColorInfoStructure.ColumnId) = GetSQLStringValue(pobjColorInfo.ColumnId)
                strValue(ColorInfoStructure.ShowInfo) = GetSQLStringValue(pobjColorInfo.ShowInfo)
                strValue(ColorInfoStructure.IsListView) = GetSQLStringValue(pobjColorInfo.IsListView)
                Dim strQuery As String = LocalDbUtilitySQL.GetUpdateQuery("ColorInfo", strField, strValue, ColorInfoStructure.Id, ColorInfoStructure.IsListView, True)
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in SQL Editinfo " & ex.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try

        End If

    End Function

    ''' <summary>
    ''' Deletes by ID alone and ignores the object's other properties. The ID is an Integer, so the
    ''' concatenated text is just its digits: ID 12 gives Delete From ColorInfo Where Id = 12.
    ''' Returns True even when no row had that ID, False after a logged exception, and False by
    ''' default when an argument is Nothing.
    ''' </summary>
    Public Shared Function DeleteInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SQLiteCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                Dim strQuery As String = "Delete From ColorInfo Where Id = " & pobjColorInfo.ID
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in Editinfo " & ex.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try

        End If

    End Function
    ''' <summary>
    ''' Same deletion for a SQL Server connection; only the log text differs.
    ''' </summary>
    Public Shared Function DeleteInfo(ByVal pobjConnection As SqlConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SqlCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                Dim strQuery As String = "Delete From ColorInfo Where Id = " & pobjColorInfo.ID
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in SQL Editinfo " & ex.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try

        End If

    End Function
    ''' <summary>
    ''' Inserts every item through the single-item overload, which also appends each successful one
    ''' to pobjColorInfoColl. Each item calls GetMaxID after the previous insert, so IDs come out
    ''' consecutive: with a current maximum of 7, three items get 8, 9 and 10. The per-item result
    ''' is not examined, so True means only that the loop finished. A Nothing argument yields False
    ''' by default.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjCollection As ColorInfoCollection, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjCollection IsNot Nothing Then
            Try
                Dim objColorInfo As ColorInfo
                For Each objColorInfo In pobjCollection
                    AddInfo(pobjConnection, objColorInfo, pobjColorInfoColl)
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' SQL Server version of the loop above, with the same consecutive-ID behaviour.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SqlConnection, ByVal pobjCollection As ColorInfoCollection, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjCollection IsNot Nothing Then
            Try
                Dim objColorInfo As ColorInfo
                For Each objColorInfo In pobjCollection
                    AddInfo(pobjConnection, objColorInfo, pobjColorInfoColl)
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Inserts one row under a freshly computed ID and, once the insert succeeds, appends the same
    ''' object to pobjColorInfoColl. GetMaxID must succeed first; a result of 0 or below, which it
    ''' returns after an error, ends the method with False before any insert runs. The object's ID
    ''' is set before the insert, so a failed insert leaves the object with the new ID even though
    ''' it was neither stored nor added.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjColorInfo As ColorInfo, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SQLiteCommand = Nothing
            Dim strField(ColorInfoStructure.SIZE) As String
            Dim strValue(ColorInfoStructure.SIZE) As String

            Try
                objCommand = pobjConnection.CreateCommand()
                strField(ColorInfoStructure.Id) = mobjTable(ColorInfoStructure.Id)
                strField(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
                strField(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
                strField(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
                strField(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
                strField(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
                strField(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
                strField(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
                strField(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
                strField(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
                strField(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
                strField(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
                strField(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
                strField(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)

                ' For example, with IDs 3 and 9 in the table GetMaxID returns 10, and with an
                ' empty table it returns 1. After a logged failure it returns 0, which the check
                ' below rejects.
                Dim intID = 0
                intID = GetMaxID(pobjConnection)
                If intID <= 0 Then
                    Return False
                End If

                pobjColorInfo.ID = intID
                ' The ID is stored as its plain integer text, whereas EditInfo formats it with
                ' GetSQLNumericValue.
                strValue(ColorInfoStructure.Id) = intID
                strValue(ColorInfoStructure.FormId) = GetSQLStringValue(pobjColorInfo.FormId)
                strValue(ColorInfoStructure.Description) = GetSQLStringValue(pobjColorInfo.Description)
                strValue(ColorInfoStructure.ColumnIdentifier) = GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                strValue(ColorInfoStructure.CompareValue) = GetSQLStringValue(pobjColorInfo.CompareValue)
                strValue(ColorInfoStructure.CompareCondition) = GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                strValue(ColorInfoStructure.BackColor) = GetSQLStringValue(pobjColorInfo.BackColor.ToArgb())
                strValue(ColorInfoStructure.ForeColor) = GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb())
                strValue(ColorInfoStructure.Font) = GetSQLStringValue(FontToString(pobjColorInfo.Font))
                strValue(ColorInfoStructure.ControlName) = GetSQLStringValue(pobjColorInfo.ControlName)
                strValue(ColorInfoStructure.Priority) = GetSQLNumericValue(pobjColorInfo.Priority)
                strValue(ColorInfoStructure.ColumnId) = GetSQLStringValue(pobjColorInfo.ColumnId)
                strValue(ColorInfoStructure.ShowInfo) = GetSQLStringValue(pobjColorInfo.ShowInfo)
                strValue(ColorInfoStructure.IsListView) = GetSQLStringValue(pobjColorInfo.IsListView)
                ' Unlike the update, no key position is passed here; the Id column is inserted
                ' like any other column, with the value chosen above.
                Dim strQuery As String = GetInsertQuery("ColorInfo", strField, strValue, ColorInfoStructure.IsListView)
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                ' This line runs only after ExecuteNonQuery returns, so the collection gains no
                ' object whose insert threw.
                pobjColorInfoColl.Add(pobjColorInfo)
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in Editinfo " & ex.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try

        End If

    End Function
    ''' <summary>
    ''' SQL Server version with the same ID assignment and collection handling; the query comes from
    ''' LocalDbUtilitySQL.GetInsertQuery with a trailing True.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SqlConnection, ByVal pobjColorInfo As ColorInfo, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SqlCommand = Nothing
            Dim strField(ColorInfoStructure.SIZE) As String
            Dim strValue(ColorInfoStructure.SIZE) As String

            Try
                objCommand = pobjConnection.CreateCommand()
                strField(ColorInfoStructure.Id) = mobjTable(ColorInfoStructure.Id)
                strField(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
                strField(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
                strField(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
                strField(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
                strField(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
                strField(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
                strField(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
                strField(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
                strField(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
                strField(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
                strField(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
                strField(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
                strField(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)

                Dim intID = 0
                intID = GetMaxID(pobjConnection)
                If intID <= 0 Then
                    Return False
                End If

                pobjColorInfo.ID = intID
                strValue(ColorInfoStructure.Id) = intID
                strValue(ColorInfoStructure.FormId) = GetSQLStringValue(pobjColorInfo.FormId)
                strValue(ColorInfoStructure.Description) = GetSQLStringValue(pobjColorInfo.Description)
                strValue(ColorInfoStructure.ColumnIdentifier) = GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                strValue(ColorInfoStructure.CompareValue) = GetSQLStringValue(pobjColorInfo.CompareValue)
                strValue(ColorInfoStructure.CompareCondition) = GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                strValue(ColorInfoStructure.BackColor) = GetSQLStringValue(pobjColorInfo.BackColor.ToArgb())
                strValue(ColorInfoStructure.ForeColor) = GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb())
                strValue(ColorInfoStructure.Font) = GetSQLStringValue(FontToString(pobjColorInfo.Font))
                strValue(ColorInfoStructure.ControlName) = GetSQLStringValue(pobjColorInfo.ControlName)
                strValue(ColorInfoStructure.Priority) = GetSQLNumericValue(pobjColorInfo.Priority)
                strValue(ColorInfoStructure.ColumnId) = GetSQLStringValue(pobjColorInfo.ColumnId)
                strValue(ColorInfoStructure.ShowInfo) = GetSQLStringValue(pobjColorInfo.ShowInfo)
                strValue(ColorInfoStructure.IsListView) = GetSQLStringValue(pobjColorInfo.IsListView)
                Dim strQuery As String = LocalDbUtilitySQL.GetInsertQuery("ColorInfo", strField, strValue, ColorInfoStructure.IsListView, True)
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                pobjColorInfoColl.Add(pobjColorInfo)
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in SQL Editinfo " & ex.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try

        End If

    End Function
    ''' <summary>
    ''' Computes the next ID as the largest stored ID plus one. For an empty table Max returns NULL,
    ''' which arrives as DBNull, so 1 is returned. A Nothing connection gives 0, and so does an
    ''' exception, because Exit Function returns the Integer default after logging. AddInfo treats
    ''' any result at or below 0 as failure.
    ''' </summary>
    Public Shared Function GetMaxID(ByVal pobjConnection As SqlConnection) As Integer
        If Not pobjConnection Is Nothing Then
            Dim strQuery As String = ""
            Dim objCommand As SqlCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                ' The +1 is done in SQL. For an empty table, NULL plus one stays NULL, and the
                ' DBNull check below turns that into 1.
                strQuery = "SELECT Max(ID)+1 FROM COLORINFO"

                objCommand.CommandText = strQuery
                Dim obj = objCommand.ExecuteScalar()
                If obj Is Nothing OrElse IsDBNull(obj) Then
                    Return 1
                End If
                ' ExecuteScalar returns an Object, which is converted to Integer implicitly on
                ' return.
                Return obj
            Catch ex As Exception
                Logger.WriteLog("Error in SQLGetcolorInfo " & ex.Message)
                ' Exit Function leaves with the Integer default 0 after Finally runs, the same
                ' value as the final Return.
                Exit Function
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
        Return 0
    End Function
    ''' <summary>
    ''' SQLite version of the method above, with the same results: 1 for an empty table, the next ID
    ''' otherwise, and 0 on a Nothing connection or error.
    ''' </summary>
    Public Shared Function GetMaxID(ByVal pobjConnection As SQLiteConnection) As Integer
        If Not pobjConnection Is Nothing Then
            Dim strQuery As String = ""
            Dim objCommand As SQLiteCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "SELECT Max(ID)+1 FROM COLORINFO"

                objCommand.CommandText = strQuery
                Dim obj = objCommand.ExecuteScalar()
                If obj Is Nothing OrElse IsDBNull(obj) Then
                    Return 1
                End If
                Return obj
            Catch ex As Exception
                Logger.WriteLog("Error in SQLGetcolorInfo " & ex.Message)
                Exit Function
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Loads every row whose ShowInfo text is true, ignoring case, into a new collection; the query
    ''' skips rows with any other ShowInfo text. The collection comes back empty when the connection
    ''' is Nothing. If a row fails to convert, the exception ends the loop and is logged, Finally
    ''' closes the reader, and the collection returns with the rows read so far.
    ''' </summary>
    Public Shared Function GetColorInfo(ByVal pobjConnection As SQLiteConnection) As ColorInfoCollection
        Dim colInfo As New ColorInfoCollection
        If Not pobjConnection Is Nothing Then
            Dim strQuery As String = ""
            Dim objSQLiteReader As SQLiteDataReader = Nothing
            Dim objCommand As SQLiteCommand = Nothing
            Dim objColorInfo As ColorInfo
            Try
                objCommand = pobjConnection.CreateCommand()
                ' UPPER on both sides makes the match case-insensitive, so stored text True, TRUE
                ' or true all qualify.
                strQuery = "SELECT * FROM COLORINFO WHERE UPPER(SHOWINFO) = UPPER('TRUE')"

                objCommand.CommandText = strQuery
                objSQLiteReader = objCommand.ExecuteReader()
                If Not objSQLiteReader Is Nothing Then
                    Do While objSQLiteReader.Read()
                        objColorInfo = New ColorInfo()
                        ' Each row fills a fresh object, so the Nothing check in SetColorInfoData
                        ' never fires on this path.
                        SetColorInfoData(objSQLiteReader, objColorInfo)

                        colInfo.Add(objColorInfo)
                        objColorInfo = Nothing
                    Loop
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in GetcolorInfo " & ex.Message)
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
                ' The reader is closed here whether the loop ended normally or through an
                ' exception.
                If Not objSQLiteReader Is Nothing Then
                    objSQLiteReader.Close()
                    objSQLiteReader = Nothing
                End If
            End Try
        End If
        Return colInfo
    End Function
    ''' <summary>
    ''' SQL Server version of the loader above; the reader variable keeps its SQLite name but holds
    ''' a SqlDataReader.
    ''' </summary>
    Public Shared Function GetColorInfo(ByVal pobjConnection As SqlConnection) As ColorInfoCollection
        Dim colInfo As New ColorInfoCollection
        If Not pobjConnection Is Nothing Then
            Dim strQuery As String = ""
            Dim objSQLiteReader As SqlDataReader = Nothing
            Dim objCommand As SqlCommand = Nothing
            Dim objColorInfo As ColorInfo
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "SELECT * FROM COLORINFO WHERE UPPER(SHOWINFO) = UPPER('TRUE')"

                objCommand.CommandText = strQuery
                objSQLiteReader = objCommand.ExecuteReader()
                If Not objSQLiteReader Is Nothing Then
                    Do While objSQLiteReader.Read()
                        objColorInfo = New ColorInfo()
                        SetColorInfoData(objSQLiteReader, objColorInfo)

                        colInfo.Add(objColorInfo)
                        objColorInfo = Nothing
                    Loop
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in SQLGetcolorInfo " & ex.Message)
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
                ' Closing matters here because an open SqlDataReader blocks other commands on the
                ' same connection unless multiple active result sets are enabled.
                If Not objSQLiteReader Is Nothing Then
                    objSQLiteReader.Close()
                    objSQLiteReader = Nothing
                End If
            End Try
        End If
        Return colInfo
    End Function
    ''' <summary>
    ''' Copies one reader row into pobjColorInfo, looking up each column by its name in mobjTable,
    ''' so those names must match the table. Text fields go through GetStringValue; ID and FormId
    ''' are converted from that text to Integer implicitly; colors come from the stored ARGB integer
    ''' and the font from its comma-separated text. Priority and the colors have no guard, so a NULL
    ''' or non-numeric value there throws to the caller. Each of the three flags has its own guard.
    ''' </summary>
    Private Shared Sub SetColorInfoData(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjColorInfo As ColorInfo)
        ' Because the parameter is ByRef, a Nothing argument is replaced by a new object, which
        ' the caller's variable then refers to.
        If pobjColorInfo Is Nothing Then
            pobjColorInfo = New ColorInfo
        End If
        pobjColorInfo.ID = GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.Id)))
        pobjColorInfo.FormId = GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.FormId)))
        pobjColorInfo.Description = GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.Description)))
        pobjColorInfo.ColumnIdentifier = GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnIdentifier)))
        pobjColorInfo.CompareValue = GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareValue)))
        pobjColorInfo.ComparisonCondition = GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareCondition)))
        ' For example, a stored -16777216 becomes opaque black and -65536 becomes opaque red.
        pobjColorInfo.BackColor = Color.FromArgb(pobjSQLiteReader(mobjTable(ColorInfoStructure.BackColor)))
        pobjColorInfo.ForeColor = Color.FromArgb(pobjSQLiteReader(mobjTable(ColorInfoStructure.ForeColor)))
        ' The column value goes straight to StringToFont; text that does not split into exactly
        ' three parts yields a Nothing font rather than an error.
        pobjColorInfo.Font = StringToFont(pobjSQLiteReader(mobjTable(ColorInfoStructure.Font)))
        pobjColorInfo.ControlName = GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ControlName)))
        ' Integer.Parse on the raw column value: DBNull or non-numeric text throws here, which
        ' ends the caller's read loop.
        pobjColorInfo.Priority = Integer.Parse(pobjSQLiteReader(mobjTable(ColorInfoStructure.Priority)))
        ' Each flag has its own Try, so one bad value does not stop the other two from being read.
        Try
            pobjColorInfo.ColumnId = Boolean.Parse(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnId)))
        Catch ex As Exception

        End Try
        Try
            pobjColorInfo.ShowInfo = Boolean.Parse(pobjSQLiteReader(mobjTable(ColorInfoStructure.ShowInfo)))
        Catch ex As Exception

        End Try
        Try
            pobjColorInfo.IsListView = Boolean.Parse(pobjSQLiteReader(mobjTable(ColorInfoStructure.IsListView)))
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' SQL Server version of the mapper, identical except that text columns go through
    ''' LocalDbUtilitySQL.GetStringValue.
    ''' </summary>
    Private Shared Sub SetColorInfoData(ByRef pobjSQLiteReader As SqlDataReader, ByRef pobjColorInfo As ColorInfo)
        If pobjColorInfo Is Nothing Then
            pobjColorInfo = New ColorInfo
        End If
        pobjColorInfo.ID = LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.Id)))
        pobjColorInfo.FormId = LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.FormId)))
        pobjColorInfo.Description = LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.Description)))
        pobjColorInfo.ColumnIdentifier = LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnIdentifier)))
        pobjColorInfo.CompareValue = LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareValue)))
        pobjColorInfo.ComparisonCondition = LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareCondition)))
        pobjColorInfo.BackColor = Color.FromArgb(pobjSQLiteReader(mobjTable(ColorInfoStructure.BackColor)))
        pobjColorInfo.ForeColor = Color.FromArgb(pobjSQLiteReader(mobjTable(ColorInfoStructure.ForeColor)))
        pobjColorInfo.Font = StringToFont(pobjSQLiteReader(mobjTable(ColorInfoStructure.Font)))
        pobjColorInfo.ControlName = LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ControlName)))
        pobjColorInfo.Priority = Integer.Parse(pobjSQLiteReader(mobjTable(ColorInfoStructure.Priority)))
        Try
            pobjColorInfo.ColumnId = Boolean.Parse(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnId)))
        Catch ex As Exception

        End Try
        Try
            pobjColorInfo.ShowInfo = Boolean.Parse(pobjSQLiteReader(mobjTable(ColorInfoStructure.ShowInfo)))
        Catch ex As Exception

        End Try
        Try
            pobjColorInfo.IsListView = Boolean.Parse(pobjSQLiteReader(mobjTable(ColorInfoStructure.IsListView)))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the font as family name, size and style joined by commas, in FontParameters order.
    ''' The Single size is appended in the current culture's number format and nothing is escaped.
    ''' StringToFont can read the text back only while it splits into exactly three parts.
    ''' </summary>
    Private Shared Function FontToString(ByVal pobjFont As Font) As String
        Dim strStringFont As New StringBuilder
        strStringFont.Append(pobjFont.FontFamily.Name)
        strStringFont.Append(",")
        strStringFont.Append(pobjFont.Size)
        strStringFont.Append(",")
        strStringFont.Append(pobjFont.Style)

        Return strStringFont.ToString()
    End Function
    ''' <summary>
    ''' Rebuilds a Font from text written by FontToString. Nothing, an empty string, or text that
    ''' does not split into exactly three parts returns Nothing. The style part is compared with
    ''' Bold, Italic, Underline and Strikeout in turn. On the first match that flag is added to
    ''' Regular; if none matches, the font stays Regular. The size text is converted to a number
    ''' implicitly when passed to the Font constructor.
    ''' </summary>
    Private Shared Function StringToFont(ByVal pstrStringFont As String) As Font
        Dim newFont As Font = Nothing
        If pstrStringFont IsNot Nothing AndAlso Not pstrStringFont = "" Then
            Dim strParams() As String = pstrStringFont.Split(",")
            ' Any part count other than three skips font creation and returns the Nothing held in
            ' newFont.
            If strParams.Length = 3 Then
                Dim objFontstyle As FontStyle = FontStyle.Regular
                If strParams(FontParameters.FontStyle) = FontStyle.Bold Then
                    ' Regular is 0, so adding a single flag yields exactly that style.
                    objFontstyle += FontStyle.Bold
                ElseIf strParams(FontParameters.FontStyle) = FontStyle.Italic Then
                    objFontstyle += FontStyle.Italic
                ElseIf strParams(FontParameters.FontStyle) = FontStyle.Underline Then
                    objFontstyle += FontStyle.Underline
                ElseIf strParams(FontParameters.FontStyle) = FontStyle.Strikeout Then
                    objFontstyle += FontStyle.Strikeout
                End If
                ' The stored size is applied in points, with character set 0.
                newFont = New Font(strParams(FontParameters.FontFamilyName), strParams(FontParameters.FontSize), objFontstyle, GraphicsUnit.Point, 0)
                Return newFont
            End If
        End If
        Return newFont
    End Function
    ''' <summary>
    ''' Reports whether the font's family can be drawn bold by trying to build such a font. The Font
    ''' constructor throws ArgumentException for a style the family lacks, and Using disposes the
    ''' trial font at once.
    ''' </summary>
    Public Shared Function SupportBold(ByVal font As Font) As Boolean
        Try
            ' Note: assumes Italic & BoldItalic will also be available if Bold is available
            Using New Font(font, FontStyle.Bold)
            End Using
            Return True
        Catch ex As ArgumentException
            ' unable to create a Bold font
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same probe for the regular style, which some families lack when they ship only styled faces.
    ''' </summary>
    Public Shared Function SupportRegular(ByVal font As Font) As Boolean
        Try
            Using New Font(font, FontStyle.Regular)
            End Using
            Return True
        Catch ex As ArgumentException
            ' unable to create a Regular font
            Return False
        End Try
    End Function

End Class
