' Maps one column of a market watch onto a row of the SQLite table MarketWatchFields, and keeps
' those rows in step with a collection of these objects. GetMWFieldObject builds unsaved objects
' from screen-field definitions. GetFields and SetFieldsData load saved rows back and join them
' with screen-field names. AddFields, EditFields and the delete functions write changes as SQL
' text built from enum-indexed column and value arrays. An object with Id 0 or less counts as
' unsaved: AddField gives it the next Id, and EditFields uses Id together with Selected to choose
' between insert, update and delete. Only rows with RowState above zero are read back.
Imports System
Imports System.Collections
Imports Utilities
Imports Utilities.LocalDbUtility
Imports Infrastructure
Imports Finisar.SQLite

Namespace LocalMarketWatch
    ''' <summary>
    ''' Holds one market watch column in two groups. The persisted values sit in the m-prefixed
    ''' fields plus Field1 and Field2. The display data (Name, DisplayName, FormatInfo and the
    ''' flags) is never put into the insert or update arrays, so it is not written to the table.
    ''' </summary>
    Public Class MarketWatchField

        ''' <summary>
        ''' Array slots for the insert. Each member is the index used in strColumns and strValues,
        ''' and they start at 1, so slot 0 stays empty. SIZE repeats the last index (17) and serves
        ''' both as the array upper bound and as the count passed to GetInsertQuery. A new column
        ''' needs a new member and a matching rise in SIZE.
        ''' </summary>
        Enum MWFAdd
            MWFID = 1
            MWFMWID = 2
            MWFFieldId = 3
            MWFLegId = 4
            MWFFMId = 5
            MWFSortSequence = 6
            MWFSortOrder = 7
            MWFPosition = 8
            MWFCreatedBy = 9
            MWFCreatedAt = 10
            MWFLastUpdatedBy = 11
            MWFLastUpdatedAt = 12
            MWFFIELD1 = 13
            MWFFIELD2 = 14
            MWFFIELD3 = 15
            MWFFIELD4 = 16
            MWFROWSTATE = 17
            SIZE = 17
        End Enum

        ''' <summary>
        ''' Slots for the update, in the same layout as MWFAdd but without CreatedBy and CreatedAt,
        ''' so an update leaves the creation columns as they were. The indices after MWFPosition
        ''' shift down by two, so values from the two enums cannot be swapped.
        ''' </summary>
        Enum MWFEdit
            MWFID = 1
            MWFMWID = 2
            MWFFieldId = 3
            MWFLegId = 4
            MWFFMId = 5
            MWFSortSequence = 6
            MWFSortOrder = 7
            MWFPosition = 8
            MWFLastUpdatedBy = 9
            MWFLastUpdatedAt = 10
            MWFFIELD1 = 11
            MWFFIELD2 = 12
            MWFFIELD3 = 13
            MWFFIELD4 = 14
            MWFROWSTATE = 15
            SIZE = 15
        End Enum

        Private mintId As Integer
        Private mintMarketWatchId As Integer
        Private mintFieldId As Integer
        Private mintLegId As Integer
        Private mintFormulaId As Integer
        Private mintSortSequence As Integer
        Private mintSortOrder As Integer
        Private mintPosition As Integer
        Private mintCreatedBy As Integer
        Private mdtCreatedAt As Date
        Private mintLastUpdatedBy As Integer
        Private mdtLastUpdatedAt As Date
        ''' <summary>
        ''' Field1 and Field2 are public and go straight into the Field1 and Field2 columns; no
        ''' property wraps them.
        ''' </summary>
        Public Field1 As Integer
        Public Field2 As Date
        ''' <summary>
        ''' mstrField3 stores the column width as text and backs both Width and Field3, so a write
        ''' through one shows through the other.
        ''' </summary>
        Private mstrField3 As String
        Private mstrField4 As String
        Private mintRowState As Integer

        ''' <summary>
        ''' DefaultField, Removeable, ExchangeId, MarketWatchType and Selected come only from
        ''' GetMWFieldObject or the caller. Name, DisplayName and FormatInfo are refilled on load
        ''' only when the screen-field table has an entry for the FieldId.
        ''' </summary>
        Private mstrName As String
        Private mstrDisplayName As String = ""
        Private mstrFormatInfo As String = ""
        Private mblnDefault As Boolean
        Private mblnRemoveable As Boolean = True
        Private mintExchangeId As Integer
        Private mstrMarketWatchType As String = "0"
        Private mblnSelected As Boolean

        Public Property Id() As Integer
            Get
                Return mintId
            End Get
            Set(ByVal value As Integer)
                mintId = value
            End Set
        End Property

        Public Property MarketWatchId() As Integer
            Get
                Return mintMarketWatchId
            End Get
            Set(ByVal value As Integer)
                mintMarketWatchId = value
            End Set
        End Property

        Public Property LegId() As Integer
            Get
                Return mintLegId
            End Get
            Set(ByVal value As Integer)
                mintLegId = value
            End Set
        End Property

        Public Property FieldId() As Integer
            Get
                Return mintFieldId
            End Get
            Set(ByVal value As Integer)
                mintFieldId = value
            End Set
        End Property

        ''' <summary>
        ''' Position sets the column order used in the ORDER BY of GetFields. AddFields and
        ''' EditFields may overwrite it with a computed value before saving.
        ''' </summary>
        Public Property Position() As Integer
            Get
                Return mintPosition
            End Get
            Set(ByVal value As Integer)
                mintPosition = value
            End Set
        End Property

        ''' <summary>
        ''' Width has no field of its own: it converts to and from the text in mstrField3. The
        ''' getter throws an InvalidCastException if that text is not a number.
        ''' </summary>
        Public Property Width() As Integer
            Get
                Return CInt(mstrField3)
            End Get
            Set(ByVal value As Integer)
                mstrField3 = CStr(value)
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal value As String)
                mstrName = value
            End Set
        End Property

        Public Property DisplayName() As String
            Get
                Return mstrDisplayName
            End Get
            Set(ByVal value As String)
                mstrDisplayName = value
            End Set
        End Property

        Public Property FormulaID() As Integer
            Get
                Return mintFormulaId
            End Get
            Set(ByVal value As Integer)
                mintFormulaId = value
            End Set
        End Property

        Public Property FormatInfo() As String
            Get
                Return mstrFormatInfo
            End Get
            Set(ByVal value As String)
                mstrFormatInfo = value
            End Set
        End Property

        Public Property DefaultField() As Boolean
            Get
                Return mblnDefault
            End Get
            Set(ByVal value As Boolean)
                mblnDefault = value
            End Set
        End Property

        Public Property Removeable() As Boolean
            Get
                Return mblnRemoveable
            End Get
            Set(ByVal value As Boolean)
                mblnRemoveable = value
            End Set
        End Property

        Public Property ExchangeId() As Integer
            Get
                Return mintExchangeId
            End Get
            Set(ByVal value As Integer)
                mintExchangeId = value
            End Set
        End Property

        Public Property MarketWatchType() As String
            Get
                Return mstrMarketWatchType
            End Get
            Set(ByVal value As String)
                mstrMarketWatchType = value
            End Set
        End Property

        ''' <summary>
        ''' Selected drives EditFields. Selected with no Id means insert, selected with an Id means
        ''' update, and cleared with an Id means delete.
        ''' </summary>
        Public Property Selected As Boolean
            Get
                Return mblnSelected
            End Get
            Set(ByVal value As Boolean)
                mblnSelected = value
            End Set
        End Property


        ''' <summary>
        ''' A value set here is not written. AddField stores 1 and EditField stores an expression on
        ''' the existing column, so this property only reflects what was loaded.
        ''' </summary>
        Public Property RowState() As Integer
            Get
                Return mintRowState
            End Get
            Set(ByVal value As Integer)
                mintRowState = value
            End Set
        End Property

        Public Property SortSequence() As Integer
            Get
                Return mintSortSequence
            End Get
            Set(ByVal value As Integer)
                mintSortSequence = value
            End Set
        End Property

        Public Property SortOrder() As Integer
            Get
                Return mintSortOrder
            End Get
            Set(ByVal value As Integer)
                mintSortOrder = value
            End Set
        End Property

        ''' <summary>
        ''' Gives the raw text behind Width, with no numeric conversion.
        ''' </summary>
        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal value As String)
                mstrField3 = value
            End Set
        End Property

        ''' <summary>
        ''' Inserts every field in the collection as a new row, in collection order. Positions
        ''' continue after the highest Position among selected fields that already have an Id; for
        ''' example, saved selected fields at 3 and 7 give 8, 9 and 10 to three fields. With
        ''' pblnFixPosition False, each field keeps its own Position. Returns False on a null
        ''' argument, on the first failed insert or on any exception, and rows inserted before that
        ''' point stay in the table.
        ''' </summary>
        Public Shared Function AddFields(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByRef pobjMWFields As MarketWatchFieldsCollection, Optional ByVal pblnFixPosition As Boolean = True) As Boolean
            If pobjConnection Is Nothing OrElse pobjMWFields Is Nothing Then Return False
            ' This counter is a Short, so a Position above 32767 overflows in CShort; the
            ' exception is caught and the method returns False.
            Dim intPosition As Short = 0
            Try
                For Each objField As MarketWatchField In pobjMWFields
                    If objField.Selected AndAlso objField.Id > 0 Then
                        If intPosition < objField.Position Then
                            intPosition = CShort(objField.Position)
                        End If
                    End If
                Next
                ' With no selected saved field the counter is still 0 here, so numbering starts at
                ' 1.
                intPosition = intPosition + CType(1, Short)
                For Each objField As MarketWatchField In pobjMWFields
                    If pblnFixPosition = True Then
                        ' The renumbered Position is written back onto the object, so the caller's
                        ' collection holds the saved order.
                        objField.Position = intPosition
                    End If
                    ' A failed insert stops the loop and the method returns False.
                    If Not AddField(pobjConnection, objField) Then Return False
                    intPosition = intPosition + CType(1, Short)
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Inserts one row built from the object and gives it a new Id. Column names and values go
        ''' into parallel arrays at the MWFAdd indices, and GetInsertQuery turns them into the
        ''' INSERT text. Each value first passes through GetSQLNumericValue, GetSQLDateValue or
        ''' GetSQLStringValue, chosen by the column's type. Returns False on a null argument or any
        ''' exception.
        ''' </summary>
        Private Shared Function AddField(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByRef pobjMWField As MarketWatchField) As Boolean
            If pobjConnection Is Nothing OrElse pobjMWField Is Nothing Then Return False
            Dim clsCommand As SQLiteCommand = Nothing
            ' Each array holds SIZE + 1 elements (indices 0 to 17), and slot 0 is never filled.
            Dim strColumns(MWFAdd.SIZE) As String
            Dim strValues(MWFAdd.SIZE) As String
            Try
                clsCommand = pobjConnection.CreateCommand
                Dim strSQLStmt As String
                strColumns(MWFAdd.MWFID) = Constants.MarketWatchFieldBean.f_Id
                strColumns(MWFAdd.MWFMWID) = Constants.MarketWatchFieldBean.f_MwId
                strColumns(MWFAdd.MWFFieldId) = Constants.MarketWatchFieldBean.f_FieldId
                strColumns(MWFAdd.MWFLegId) = Constants.MarketWatchFieldBean.f_LegId
                strColumns(MWFAdd.MWFFMId) = Constants.MarketWatchFieldBean.f_FMId
                strColumns(MWFAdd.MWFSortSequence) = Constants.MarketWatchFieldBean.f_SortSequence
                strColumns(MWFAdd.MWFSortOrder) = Constants.MarketWatchFieldBean.f_SortOrder
                strColumns(MWFAdd.MWFPosition) = Constants.MarketWatchFieldBean.f_Position
                strColumns(MWFAdd.MWFCreatedBy) = Constants.MarketWatchFieldBean.f_CreatedBy
                strColumns(MWFAdd.MWFCreatedAt) = Constants.MarketWatchFieldBean.f_CreatedAt
                strColumns(MWFAdd.MWFLastUpdatedBy) = Constants.MarketWatchFieldBean.f_LastUpdatedBy
                strColumns(MWFAdd.MWFLastUpdatedAt) = Constants.MarketWatchFieldBean.f_LastUpdatedAt
                strColumns(MWFAdd.MWFFIELD1) = Constants.MarketWatchFieldBean.f_Field1
                strColumns(MWFAdd.MWFFIELD2) = Constants.MarketWatchFieldBean.f_Field2
                strColumns(MWFAdd.MWFFIELD3) = Constants.MarketWatchFieldBean.f_Field3
                strColumns(MWFAdd.MWFFIELD4) = Constants.MarketWatchFieldBean.f_Field4
                strColumns(MWFAdd.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState

                ' The new Id is the GetMaxId result for the table plus one. It is set on the
                ' object before the insert runs, so the caller sees the saved Id afterwards.
                Dim intMarketWatchFieldId As Integer = GetMaxId(pobjConnection, "MarketWatchFields", Constants.MarketWatchFieldBean.f_Id)
                intMarketWatchFieldId += 1
                pobjMWField.Id = intMarketWatchFieldId

                strValues(MWFAdd.MWFID) = GetSQLNumericValue(CStr(pobjMWField.Id))
                strValues(MWFAdd.MWFMWID) = GetSQLNumericValue(CStr(pobjMWField.MarketWatchId))
                strValues(MWFAdd.MWFFieldId) = GetSQLNumericValue(CStr(pobjMWField.FieldId))
                'if field is NAME field keep its position always -1
                If pobjMWField.FieldId <> 2287 Then
                    strValues(MWFAdd.MWFPosition) = GetSQLNumericValue(CStr(pobjMWField.Position))
                Else
                    ' The -1 is placed in the statement as plain text. The object's own Position
                    ' keeps whatever AddFields or EditFields gave it.
                    strValues(MWFAdd.MWFPosition) = CStr(-1)
                End If

                strValues(MWFAdd.MWFLegId) = GetSQLNumericValue(CStr(pobjMWField.LegId))
                strValues(MWFAdd.MWFFMId) = GetSQLNumericValue(CStr(pobjMWField.FormulaID))
                ' SortSequence, SortOrder, CreatedBy and the two audit dates are read from their
                ' backing fields. For an object from GetMWFieldObject these numbers are 0, and
                ' CreatedAt is the time the object was built.
                strValues(MWFAdd.MWFSortSequence) = GetSQLNumericValue(CStr(pobjMWField.mintSortSequence))
                strValues(MWFAdd.MWFSortOrder) = GetSQLNumericValue(CStr(pobjMWField.mintSortOrder))
                strValues(MWFAdd.MWFCreatedBy) = GetSQLNumericValue(CStr(pobjMWField.mintCreatedBy))
                strValues(MWFAdd.MWFCreatedAt) = GetSQLDateValue(CStr(pobjMWField.mdtCreatedAt))
                strValues(MWFAdd.MWFLastUpdatedBy) = GetSQLNumericValue(CStr(pobjMWField.mintLastUpdatedBy))
                strValues(MWFAdd.MWFLastUpdatedAt) = GetSQLDateValue(CStr(pobjMWField.mdtLastUpdatedAt))
                strValues(MWFAdd.MWFFIELD1) = GetSQLNumericValue(CStr(pobjMWField.Field1))
                strValues(MWFAdd.MWFFIELD2) = GetSQLDateValue(CStr(pobjMWField.Field2))
                strValues(MWFAdd.MWFFIELD3) = GetSQLStringValue(pobjMWField.mstrField3)
                strValues(MWFAdd.MWFFIELD4) = GetSQLStringValue(pobjMWField.mstrField4)
                ' RowState is always inserted as 1, whatever the object holds, which makes the new
                ' row match the RowState > 0 filter in GetFields.
                strValues(MWFAdd.MWFROWSTATE) = CStr(1)

                strSQLStmt = LocalDbUtility.GetInsertQuery("MarketWatchFields", strColumns, strValues, MWFAdd.SIZE, True)
                clsCommand.CommandText = strSQLStmt
                clsCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not clsCommand Is Nothing Then clsCommand.Dispose()
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Brings the table in line with the collection by sorting each field by Selected and Id. A
        ''' saved selected field is updated, an unsaved selected one is inserted, a saved one that
        ''' was cleared is deleted, and an unselected field with no Id is skipped. Only inserted
        ''' fields get new positions, continuing after the highest saved selected Position; for
        ''' example, saved selected fields at 2 and 5 put two new fields at 6 and 7. The first
        ''' failing update, insert or delete returns False, and changes made before it remain.
        ''' </summary>
        Public Shared Function EditFields(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByRef pobjMWFields As MarketWatchFieldsCollection) As Boolean
            If pobjConnection Is Nothing OrElse pobjMWFields Is Nothing Then Return False
            ' This counter is an Integer, unlike in AddFields, and it starts at 0, so with no
            ' saved selected field the first new field gets Position 1.
            Dim intPosition As Integer
            Try
                For Each objField As MarketWatchField In pobjMWFields
                    If objField.Selected AndAlso objField.Id > 0 Then
                        If intPosition < objField.Position Then
                            intPosition = objField.Position
                        End If
                    End If
                Next
                intPosition = intPosition + 1
                Try
                    For Each pobjMWField As MarketWatchField In pobjMWFields
                        Logger.WriteLog(CStr(pobjMWField.Id))
                        If pobjMWField.Selected AndAlso pobjMWField.Id > 0 Then
                            If Not EditField(pobjConnection, pobjMWField) Then Return False
                        ElseIf pobjMWField.Selected AndAlso pobjMWField.Id <= 0 Then
                            ' Sets the backing field directly. AddField then stores this Position,
                            ' except for the field it always writes as -1.
                            pobjMWField.mintPosition = intPosition
                            If Not AddField(pobjConnection, pobjMWField) Then Return False
                            intPosition = intPosition + 1
                        ElseIf pobjMWField.Selected = False AndAlso pobjMWField.Id > 0 Then
                            ' Deletes by the field's row Id. The object itself stays in the
                            ' collection with its Id unchanged.
                            If Not DeleteField(pobjConnection, pobjMWField.Id) Then Return False
                        End If
                    Next
                Catch ex As Exception
                    Logger.WriteLog("Fata rai baaba " & ex.Message)
                    Logger.WriteLog("Fata rai baaba " & ex.StackTrace)
                End Try
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Updates one existing row from the object's values. It uses the MWFEdit slots, so
        ''' CreatedBy and CreatedAt are left out, and GetUpdateQuery receives the Id and RowState
        ''' slot indices alongside the arrays. Returns False on a null argument or an exception, and
        ''' the exception message is written to the log.
        ''' </summary>
        Private Shared Function EditField(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByRef pobjMWField As MarketWatchField) As Boolean
            Dim clsCommand As SQLiteCommand = Nothing
            Dim strColumns(MWFEdit.SIZE) As String
            Dim strValues(MWFEdit.SIZE) As String
            Try

                If pobjConnection Is Nothing OrElse pobjMWField Is Nothing Then Return False

                Dim strSQLStmt As String
                clsCommand = pobjConnection.CreateCommand
                strColumns(MWFEdit.MWFID) = Constants.MarketWatchFieldBean.f_Id
                strColumns(MWFEdit.MWFMWID) = Constants.MarketWatchFieldBean.f_MwId
                strColumns(MWFEdit.MWFFieldId) = Constants.MarketWatchFieldBean.f_FieldId
                strColumns(MWFEdit.MWFLegId) = Constants.MarketWatchFieldBean.f_LegId
                strColumns(MWFEdit.MWFFMId) = Constants.MarketWatchFieldBean.f_FMId
                strColumns(MWFEdit.MWFSortSequence) = Constants.MarketWatchFieldBean.f_SortSequence
                strColumns(MWFEdit.MWFSortOrder) = Constants.MarketWatchFieldBean.f_SortOrder
                strColumns(MWFEdit.MWFPosition) = Constants.MarketWatchFieldBean.f_Position
                strColumns(MWFEdit.MWFLastUpdatedBy) = Constants.MarketWatchFieldBean.f_LastUpdatedBy
                strColumns(MWFEdit.MWFLastUpdatedAt) = Constants.MarketWatchFieldBean.f_LastUpdatedAt
                strColumns(MWFEdit.MWFFIELD1) = Constants.MarketWatchFieldBean.f_Field1
                strColumns(MWFEdit.MWFFIELD2) = Constants.MarketWatchFieldBean.f_Field2
                strColumns(MWFEdit.MWFFIELD3) = Constants.MarketWatchFieldBean.f_Field3
                strColumns(MWFEdit.MWFFIELD4) = Constants.MarketWatchFieldBean.f_Field4
                strColumns(MWFEdit.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState

                strValues(MWFEdit.MWFID) = GetSQLNumericValue(CStr(pobjMWField.Id))
                strValues(MWFEdit.MWFMWID) = GetSQLNumericValue(CStr(pobjMWField.mintMarketWatchId))
                strValues(MWFEdit.MWFFieldId) = GetSQLNumericValue(CStr(pobjMWField.FieldId))
                strValues(MWFEdit.MWFLegId) = GetSQLNumericValue(CStr(pobjMWField.LegId))
                strValues(MWFEdit.MWFFMId) = GetSQLNumericValue(CStr(pobjMWField.mintFormulaId))
                strValues(MWFEdit.MWFSortSequence) = GetSQLNumericValue(CStr(pobjMWField.mintSortSequence))
                strValues(MWFEdit.MWFSortOrder) = GetSQLNumericValue(CStr(pobjMWField.mintSortOrder))
                ' Unlike AddField, no field gets a fixed -1 here; the Position the object holds is
                ' written as it stands.
                strValues(MWFEdit.MWFPosition) = GetSQLNumericValue(CStr(pobjMWField.Position))
                strValues(MWFEdit.MWFLastUpdatedBy) = GetSQLNumericValue(CStr(pobjMWField.mintLastUpdatedBy))
                strValues(MWFEdit.MWFLastUpdatedAt) = GetSQLDateValue(CStr(pobjMWField.mdtLastUpdatedAt))
                strValues(MWFEdit.MWFFIELD1) = GetSQLNumericValue(CStr(pobjMWField.Field1))
                strValues(MWFEdit.MWFFIELD2) = GetSQLDateValue(CStr(pobjMWField.Field2))
                strValues(MWFEdit.MWFFIELD3) = GetSQLStringValue(pobjMWField.mstrField3)
                strValues(MWFEdit.MWFFIELD4) = GetSQLStringValue(pobjMWField.mstrField4)
                ' The RowState value is the column name followed by + 1. It is an expression on
                ' the existing value, not a number taken from the object.
                strValues(MWFEdit.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState & " + 1"

                strSQLStmt = LocalDbUtility.GetUpdateQuery("MarketWatchFields", strColumns, strValues, MWFEdit.MWFID, MWFEdit.MWFROWSTATE, True)
                clsCommand.CommandText = strSQLStmt
                clsCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in EditFild in MArketWatchField." & ex.Message)
                Return False
            Finally
                If Not clsCommand Is Nothing Then clsCommand = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Removes every row of one market watch in a single DELETE keyed on the market watch id.
        ''' An id of 0 or less returns False before any SQL runs. Returns True even when no row
        ''' matched.
        ''' </summary>
        Public Shared Function DeleteFields(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pintMarketWatchId As Integer) As Boolean
            If pobjConnection Is Nothing OrElse pintMarketWatchId <= 0 Then Return False
            Dim clsCommand As SQLiteCommand = Nothing
            Try
                clsCommand = pobjConnection.CreateCommand
                Dim strSQLStmt As String
                strSQLStmt = "DELETE FROM MarketWatchFields WHERE " & Constants.MarketWatchFieldBean.f_MwId & " = " & CStr(pintMarketWatchId)
                clsCommand.CommandText = strSQLStmt
                clsCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not clsCommand Is Nothing Then clsCommand = Nothing
            End Try
            DeleteFields = False
        End Function

        ''' <summary>
        ''' Removes the collection's rows one DELETE at a time through DeleteField. For a field with
        ''' Id 0 or less, DeleteField returns False without running a statement.
        ''' </summary>
        Private Shared Function DeleteFields(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pobjFields As MarketWatchFieldsCollection) As Boolean
            If pobjConnection Is Nothing OrElse pobjFields Is Nothing Then Return False
            Dim clsCommand As SQLiteCommand = Nothing
            Try
                For Each mwf As MarketWatchField In pobjFields
                    DeleteField(pobjConnection, mwf.Id)
                Next mwf
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not clsCommand Is Nothing Then clsCommand = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Removes a single row by its Id. An Id of 0 or less returns False without touching the
        ''' table.
        ''' </summary>
        Private Shared Function DeleteField(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pintFieldId As Integer) As Boolean
            If pobjConnection Is Nothing OrElse pintFieldId <= 0 Then Return False
            Dim clsCommand As SQLiteCommand = Nothing
            Try
                clsCommand = pobjConnection.CreateCommand
                Dim strSQLStmt As String
                strSQLStmt = "DELETE FROM MarketWatchFields WHERE " & Constants.MarketWatchFieldBean.f_Id & " = " & CStr(pintFieldId)
                clsCommand.CommandText = strSQLStmt
                clsCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not clsCommand Is Nothing Then clsCommand = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Loads the rows of one market watch whose RowState is above zero, and turns each into an
        ''' object through SetFieldsData. Returns Nothing when the connection is Nothing; otherwise
        ''' it returns a new collection, which is empty when no row matched.
        ''' </summary>
        Public Shared Function GetFields(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pintMarketWatchId As Integer, ByRef pobjScreenFields As Hashtable) As MarketWatchFieldsCollection
            Dim objMarketWatchFields As MarketWatchFieldsCollection = Nothing
            If Not pobjConnection Is Nothing Then
                Dim strWhere As String = ""
                Dim clsReader As SQLiteDataReader = Nothing
                Dim clsCommand As SQLiteCommand = Nothing
                Try
                    clsCommand = pobjConnection.CreateCommand

                    strWhere = "SELECT * FROM MarketWatchFields WHERE " & Constants.MarketWatchFieldBean.f_RowState & " > 0 "

                    strWhere = strWhere & " AND " & Constants.MarketWatchFieldBean.f_MwId & " = " & CStr(pintMarketWatchId)
                    ' LegId descending puts higher legs first. Within a leg, Position sets the
                    ' column order, and a field stored at -1 sorts before any field with a
                    ' Position of 0 or more.
                    strWhere = strWhere & " ORDER BY MWFLegId desc , " & Constants.MarketWatchFieldBean.f_Position
                    clsCommand.CommandText = strWhere

                    clsReader = clsCommand.ExecuteReader()
                    If Not clsReader Is Nothing Then
                        objMarketWatchFields = New MarketWatchFieldsCollection
                        Do While clsReader.Read
                            Dim objMarketWatchField As MarketWatchField = New MarketWatchField
                            SetFieldsData(clsReader, objMarketWatchField, pobjScreenFields)
                            objMarketWatchFields.Add(objMarketWatchField)
                        Loop
                    End If
                Catch ex As Exception
                Finally
                    If Not clsCommand Is Nothing Then clsCommand = Nothing
                    If Not clsReader Is Nothing Then
                        Do While clsReader.Read
                        Loop
                        clsReader.Close()
                        clsReader = Nothing
                    End If
                End Try
            End If
            Return objMarketWatchFields
        End Function

        ''' <summary>
        ''' Copies one reader row into the object. When a screen-field table is given, it also fills
        ''' Name, DisplayName and FormatInfo from the entry for the field's FieldId. Id, MwId,
        ''' FieldId, CreatedBy, CreatedAt and RowState are converted without a DBNull check. The
        ''' other columns are skipped when null and keep their defaults: 0, the default Date, or
        ''' Nothing for Field3 and Field4.
        ''' </summary>
        Private Shared Sub SetFieldsData(ByRef pobjReader As SQLiteDataReader, ByRef pobjField As MarketWatchField, ByRef pobjScreenFields As Hashtable)
            ' pobjField is ByRef, so a new object created here replaces the caller's Nothing.
            If pobjField Is Nothing Then pobjField = New MarketWatchField
            pobjField.mintId = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Id)))
            pobjField.mintMarketWatchId = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_MwId)))
            pobjField.mintFieldId = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_FieldId)))
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_LegId) IsNot DBNull.Value Then
                pobjField.mintLegId = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_LegId)))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_FMId) IsNot DBNull.Value Then
                pobjField.mintFormulaId = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_FMId)))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_SortSequence) IsNot DBNull.Value Then
                pobjField.mintSortSequence = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_SortSequence)))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_SortOrder) IsNot DBNull.Value Then
                pobjField.mintSortOrder = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_SortOrder)))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_Position) IsNot DBNull.Value Then
                pobjField.mintPosition = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Position)))
            End If
            pobjField.mintCreatedBy = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_CreatedBy)))
            pobjField.mdtCreatedAt = CDate(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_CreatedAt)))
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_LastUpdatedBy) IsNot DBNull.Value Then
                pobjField.mintLastUpdatedBy = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_LastUpdatedBy)))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_LastUpdatedAt) IsNot DBNull.Value Then
                pobjField.mdtLastUpdatedAt = CDate(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_LastUpdatedAt)))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_Field1) IsNot DBNull.Value Then
                pobjField.Field1 = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Field1)))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_Field2) IsNot DBNull.Value Then
                pobjField.Field2 = CDate(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Field2)))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_Field3) IsNot DBNull.Value Then
                pobjField.mstrField3 = GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Field3))
            End If
            If pobjReader.Item(Constants.MarketWatchFieldBean.f_Field4) IsNot DBNull.Value Then
                pobjField.mstrField4 = GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Field4))
            End If
            pobjField.mintRowState = CInt(GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_RowState)))
            If Not pobjScreenFields Is Nothing Then
                Dim objScreenField As ZALRORO.LocalDb.Screen.ScreenField
                ' The key is a boxed Long, and Hashtable compares keys by type as well as value,
                ' so the table must be keyed with Long values. An Integer key of the same number
                ' is not found, and Item returns Nothing.
                objScreenField = CType(pobjScreenFields.Item(Long.Parse(CStr(pobjField.FieldId))), ZALRORO.LocalDb.Screen.ScreenField)
                ' Without a matching entry, the three display values keep what they had. On a
                ' fresh object, Name stays Nothing and DisplayName and FormatInfo stay empty
                ' strings.
                If Not objScreenField Is Nothing Then
                    pobjField.Name = objScreenField.Name
                    pobjField.DisplayName = objScreenField.DisplayName
                    pobjField.FormatInfo = objScreenField.FormatInfo
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds an unsaved field for one leg from a screen-field definition, or returns Nothing
        ''' when none is given. Id stays 0, so EditFields treats the object as new when it is
        ''' selected. Selected starts as the screen field's IsDefault, so default columns start
        ''' selected.
        ''' </summary>
        Public Shared Function GetMWFieldObject(ByRef pobjScreenField As ZALRORO.LocalDb.Screen.ScreenField, ByVal pintLegId As Integer) As MarketWatchField
            Dim objMWField As MarketWatchField = Nothing
            If Not pobjScreenField Is Nothing Then
                objMWField = New MarketWatchField

                objMWField.FieldId = pobjScreenField.SFId
                objMWField.Position = pobjScreenField.Position
                objMWField.LegId = pintLegId
                ' Width goes through the property and is stored as text in Field3, which AddField
                ' writes to the Field3 column.
                objMWField.Width = pobjScreenField.Width

                objMWField.Name = pobjScreenField.Name
                objMWField.DisplayName = pobjScreenField.DisplayName
                objMWField.FormatInfo = pobjScreenField.FormatInfo
                objMWField.mblnDefault = pobjScreenField.IsDefault()
                objMWField.mblnRemoveable = pobjScreenField.IsRemovable()
                objMWField.mintExchangeId = pobjScreenField.ExchangeId
                objMWField.MarketWatchType = pobjScreenField.MarketWatchType
                objMWField.Selected = pobjScreenField.IsDefault()

                ' MarketWatchId stays 0 here, and AddField writes it as it stands. It has to be
                ' set before saving for GetFields to find the row under a given market watch.
                objMWField.mintMarketWatchId = 0
                objMWField.mintFormulaId = 0
                objMWField.mintSortSequence = 0
                objMWField.mintSortOrder = 0
                objMWField.mintCreatedBy = 0
                ' CreatedAt takes the current local time when the object is built, not when it is
                ' inserted. The RowState of 0 is replaced by 1 when AddField inserts the row.
                objMWField.mdtCreatedAt = Now
                objMWField.mintRowState = 0

            End If
            Return objMWField
        End Function
    End Class
End Namespace
