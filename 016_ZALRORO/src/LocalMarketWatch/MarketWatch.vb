' Maps rows of the local SQLite MarketWatch table to objects and back. Add and Edit fill two
' parallel string arrays, one of column names from MarketWatchBean and one of SQL-formatted
' values, indexed by the private MWAdd or MWEdit enums. They then hand both arrays to
' LocalDbUtility to build the statement text. GetMarketWatches and GetMarketWatch run SELECT
' queries limited to rows whose row state is above zero, and copy each row into an object through
' SetMarketWatchData. Every public shared function catches exceptions and reports failure as False
' or Nothing instead of throwing.
#Region "Namespace"
Imports Constants
#End Region

Namespace LocalMarketWatch
    Public Class MarketWatch

#Region "Public Enumerations"
        ''' <summary>
        ''' Numeric codes 1 to 3 for kinds of market watch. The Type property and the stored type
        ''' column are strings, and nothing in this class converts between them and these values.
        ''' </summary>
        Public Enum MWType
            UserDefined = 1
            Index = 2
            Industrial = 3
        End Enum
#End Region

#Region "Private Enumerations"
        ''' <summary>
        ''' Slot numbers for the insert arrays. The first member is 1, so index 0 of each array is
        ''' left empty. SIZE equals the last member (19), so Dim x(SIZE) allocates exactly indexes 0
        ''' to 19. A new column must be added before MWAdmin, or SIZE moved, or its slot falls
        ''' outside the arrays.
        ''' </summary>
        Private Enum MWAdd
            MWID = 1
            MWUSID
            MWName
            MWSegmentId
            MWFormat
            MWNoOfLegs
            MWSortType
            MWSortFrequency
            MWCreatedBy
            MWCreatedAt
            MWLastUpdatedBy
            MWLastUpdatedAt
            MWFIELD1
            MWFIELD2
            MWFIELD3
            MWFIELD4
            MWROWSTATE
            MWType
            MWAdmin
            SIZE = MWAdmin
        End Enum

        ''' <summary>
        ''' Slot numbers for the update arrays, built the same way as MWAdd. The user, creator and
        ''' creation-time columns are left out, so an edit never rewrites them. SIZE equals MWAdmin,
        ''' which is 16 here.
        ''' </summary>
        Private Enum MWEdit
            MWID = 1
            MWName
            MWSegmentId
            MWFormat
            MWNoOfLegs
            MWSortType
            MWSortFrequency
            MWLastUpdatedBy
            MWLastUpdatedAt
            MWFIELD1
            MWFIELD2
            MWFIELD3
            MWFIELD4
            MWROWSTATE
            MWType
            MWAdmin
            SIZE = MWAdmin
        End Enum
#End Region

#Region "Variables"
        Private mintId As Integer
        Private mintUsId As Integer
        Private mstrName As String
        Private mintSegmentId As Integer
        Private mintFormat As Integer
        ''' <summary>
        ''' Starts at 1. SetMarketWatchData overwrites it only when the column is not null, so a
        ''' loaded row with no stored leg count still reports one leg.
        ''' </summary>
        Private mintNoOfLegs As Integer = 1
        Private mintSortType As Integer
        Private mintSortFrequency As Integer
        ''' <summary>
        ''' Filled only when loading. AddMarketWatch writes UserId into the creator column, not this
        ''' value.
        ''' </summary>
        Private mintCreatedBy As Integer
        Private mdtCreatedAt As Date
        Private mintLastUpdatedBy As Integer
        Private mdtLastUpdatedAt As Date
        Private mintField1 As Integer
        Private mdtField2 As Date
        Private mstrField3 As String
        Private mstrField4 As String
        ''' <summary>
        ''' Counter kept in the database. Inserts write 1, each edit adds 1 in SQL, and both readers
        ''' skip rows where it is zero or less.
        ''' </summary>
        Private mintRowState As Integer
        Private mstrType As String
        Private mstrAdmin As String

#End Region

#Region "Properties"

        ''' <summary>
        ''' ArbitragePercentage and ArbitrageMWType exist only in memory. No add, edit or load
        ''' method reads or writes them, so they are lost when an object is saved and reloaded.
        ''' </summary>
        Public Property ArbitragePercentage() As String
            Get
                Return mstrArbitragePercentage
            End Get
            Set(ByVal value As String)
                mstrArbitragePercentage = value
            End Set
        End Property
        Private mstrArbitragePercentage As String
        Public Property ArbitrageMWType() As String
            Get
                Return mstrArbitrageMWType
            End Get
            Set(ByVal value As String)
                mstrArbitrageMWType = value
            End Set
        End Property
        Private mstrArbitrageMWType As String

        ''' <summary>
        ''' Zero or negative means no id has been assigned yet. In that case AddMarketWatch
        ''' allocates one and writes it back here.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return mintId
            End Get
            Set(ByVal Value As Integer)
                mintId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

        ''' <summary>
        ''' Owner of the watch. It is used as the creator on insert, as the last updater on edit,
        ''' and as the filter in GetMarketWatches.
        ''' </summary>
        Public Property UserId() As Integer
            Get
                Return mintUsId
            End Get
            Set(ByVal Value As Integer)
                mintUsId = Value
            End Set
        End Property

        Public Property SegmentId() As Integer
            Get
                Return mintSegmentId
            End Get
            Set(ByVal Value As Integer)
                mintSegmentId = Value
            End Set
        End Property

        Public Property Format() As Integer
            Get
                Return mintFormat
            End Get
            Set(ByVal Value As Integer)
                mintFormat = Value
            End Set
        End Property

        Public Property NoOfLegs() As Integer
            Get
                Return mintNoOfLegs
            End Get
            Set(ByVal Value As Integer)
                mintNoOfLegs = Value
            End Set
        End Property

        Public Property SortType() As Integer
            Get
                Return mintSortType
            End Get
            Set(ByVal Value As Integer)
                mintSortType = Value
            End Set
        End Property

        Public Property SortFrequency() As Integer
            Get
                Return mintSortFrequency
            End Get
            Set(ByVal Value As Integer)
                mintSortFrequency = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return mstrType
            End Get
            Set(ByVal value As String)
                mstrType = value
            End Set
        End Property

        Public Property Admin() As String
            Get
                Return mstrAdmin
            End Get
            Set(ByVal value As String)
                mstrAdmin = value
            End Set
        End Property

        Public Property Field4() As String
            Get
                Return mstrField4
            End Get
            Set(ByVal Value As String)
                mstrField4 = Value
            End Set
        End Property

        Public Property CreatedBy() As Integer
            Get
                Return mintCreatedBy
            End Get
            Set(ByVal Value As Integer)
                mintCreatedBy = Value
            End Set
        End Property

        ''' <summary>
        ''' AddMarketWatch stamps the current time, so a value assigned here before inserting is not
        ''' stored.
        ''' </summary>
        Public Property CreatedAt() As Date
            Get
                Return mdtCreatedAt
            End Get
            Set(ByVal Value As Date)
                mdtCreatedAt = Value
            End Set
        End Property

        Public Property LastUpdatedBy() As Integer
            Get
                Return mintLastUpdatedBy
            End Get
            Set(ByVal Value As Integer)
                mintLastUpdatedBy = Value
            End Set
        End Property

        ''' <summary>
        ''' EditMarketWatch stamps the current time instead of this value. A fresh insert passes
        ''' Nothing through the date formatter for this column.
        ''' </summary>
        Public Property LastUpdatedAt() As Date
            Get
                Return mdtLastUpdatedAt
            End Get
            Set(ByVal Value As Date)
                mdtLastUpdatedAt = Value
            End Set
        End Property

        ''' <summary>
        ''' Add and Edit read the backing fields of Field1 to Field3 directly. Loading fills them
        ''' only when the column is not null.
        ''' </summary>
        Public Property Field1() As Integer
            Get
                Return mintField1
            End Get
            Set(ByVal Value As Integer)
                mintField1 = Value
            End Set
        End Property

        Public Property Field2() As Date
            Get
                Return mdtField2
            End Get
            Set(ByVal Value As Date)
                mdtField2 = Value
            End Set
        End Property

        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal Value As String)
                mstrField3 = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting this has no effect on storage, because inserts always write 1 and edits
        ''' increment the stored value.
        ''' </summary>
        Public Property RowState() As Integer
            Get
                Return mintRowState
            End Get
            Set(ByVal Value As Integer)
                mintRowState = Value
            End Set
        End Property
#End Region

#Region "Public Shared Functions"

        ''' <summary>
        ''' Inserts the object as a new row and returns True once the statement has run. The id
        ''' comes from the object when it is positive; otherwise it is one more than what GetMaxId
        ''' returns for the id column, so 41 gives 42. The id is written back to the object before
        ''' the insert runs. The caller can read it afterwards, and it stays set even if the insert
        ''' then throws. Returns False for a null connection, a null object or any exception.
        ''' </summary>
        Public Shared Function AddMarketWatch(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                 ByRef pobjMarketWatch As MarketWatch) As Boolean
            If Not pobjConnection Is Nothing AndAlso Not pobjMarketWatch Is Nothing Then
                Dim lstrQuery As String
                ' Both arrays run from 0 to MWAdd.SIZE and must share positions so each column
                ' name pairs with its value. Slot 0 is never filled.
                Dim larrValues(MWAdd.SIZE) As String
                Dim larrSegNames(MWAdd.SIZE) As String
                Dim lintNewMWId As Integer
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing

                Try
                    ' Column names come from MarketWatchBean constants and must line up slot by
                    ' slot with the values set below.
                    larrSegNames(MWAdd.MWID) = MarketWatchBean.f_Id
                    larrSegNames(MWAdd.MWUSID) = MarketWatchBean.f_UsId
                    larrSegNames(MWAdd.MWName) = MarketWatchBean.f_Name
                    larrSegNames(MWAdd.MWSegmentId) = MarketWatchBean.f_SegmentId
                    larrSegNames(MWAdd.MWFormat) = MarketWatchBean.f_Format
                    larrSegNames(MWAdd.MWNoOfLegs) = MarketWatchBean.f_NoOfLegs
                    larrSegNames(MWAdd.MWSortType) = MarketWatchBean.f_SortType
                    larrSegNames(MWAdd.MWSortFrequency) = MarketWatchBean.f_SortFrequency
                    larrSegNames(MWAdd.MWCreatedBy) = MarketWatchBean.f_CreatedBy
                    larrSegNames(MWAdd.MWCreatedAt) = MarketWatchBean.f_CreatedAt
                    larrSegNames(MWAdd.MWLastUpdatedBy) = MarketWatchBean.f_LastUpdatedBy
                    larrSegNames(MWAdd.MWLastUpdatedAt) = MarketWatchBean.f_LastUpdatedAt
                    larrSegNames(MWAdd.MWFIELD1) = MarketWatchBean.f_Field1
                    larrSegNames(MWAdd.MWFIELD2) = MarketWatchBean.f_Field2
                    larrSegNames(MWAdd.MWFIELD3) = MarketWatchBean.f_Field3
                    larrSegNames(MWAdd.MWFIELD4) = MarketWatchBean.f_Field4
                    larrSegNames(MWAdd.MWROWSTATE) = MarketWatchBean.f_RowState
                    larrSegNames(MWAdd.MWType) = MarketWatchBean.f_Type
                    larrSegNames(MWAdd.MWAdmin) = MarketWatchBean.f_Admin

                    ' A caller-supplied id above zero is kept as is, so re-adding an object with a
                    ' known id inserts under that id rather than allocating a new one.
                    If pobjMarketWatch.Id > 0 Then
                        lintNewMWId = pobjMarketWatch.Id
                    Else
                        lintNewMWId = Utilities.LocalDbUtility.GetMaxId(pobjConnection, "MarketWatch", MarketWatchBean.f_Id)
                        lintNewMWId += 1
                    End If
                    pobjMarketWatch.Id = lintNewMWId

                    ' Each value passes through the LocalDbUtility formatter for its column type
                    ' (numeric, string or date), so the query text holds SQL literals.
                    larrValues(MWAdd.MWID) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Id)
                    larrValues(MWAdd.MWUSID) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId)
                    larrValues(MWAdd.MWName) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Name)
                    larrValues(MWAdd.MWSegmentId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SegmentId)
                    larrValues(MWAdd.MWFormat) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Format)
                    larrValues(MWAdd.MWNoOfLegs) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.NoOfLegs)
                    larrValues(MWAdd.MWSortType) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortType)
                    larrValues(MWAdd.MWSortFrequency) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortFrequency)
                    ' The creator column gets UserId, not the CreatedBy property.
                    larrValues(MWAdd.MWCreatedBy) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId)
                    ' Field1 to Field3 come from the private fields and Field4 from its property;
                    ' both hold the same values.
                    larrValues(MWAdd.MWFIELD1) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.mintField1)
                    larrValues(MWAdd.MWFIELD2) = Utilities.LocalDbUtility.GetSQLDateValue(pobjMarketWatch.mdtField2)
                    larrValues(MWAdd.MWFIELD3) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.mstrField3)
                    larrValues(MWAdd.MWFIELD4) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Field4)
                    larrValues(MWAdd.MWType) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Type)
                    larrValues(MWAdd.MWAdmin) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Admin)

                    ' These audit values are fixed here, not taken from the object. Creation time
                    ' is the current clock, and the last-updated columns get the formatters'
                    ' result for Nothing. Row state starts at 1, so the SELECT methods, which
                    ' require a row state above zero, will return the row.
                    larrValues(MWAdd.MWCreatedAt) = Utilities.LocalDbUtility.GetSQLDateValue(Now)
                    larrValues(MWAdd.MWLastUpdatedBy) = Utilities.LocalDbUtility.GetSQLNumericValue(Nothing)
                    larrValues(MWAdd.MWLastUpdatedAt) = Utilities.LocalDbUtility.GetSQLDateValue(Nothing)
                    larrValues(MWAdd.MWROWSTATE) = Utilities.LocalDbUtility.GetSQLNumericValue("1")

                    lobjCommand = pobjConnection.CreateCommand()
                    ' GetInsertQuery receives MWAdd.MWAdmin, the highest filled slot (19),
                    ' alongside the two arrays.
                    lstrQuery = Utilities.LocalDbUtility.GetInsertQuery("MarketWatch", larrSegNames, larrValues, MWAdd.MWAdmin, True)

                    lobjCommand.CommandText = lstrQuery
                    lobjCommand.ExecuteNonQuery()
                    Return True
                Catch Exp As Exception
                    ' Any failure while formatting, building or executing returns False, and the
                    ' exception is discarded.
                    Return False
                Finally
                    If Not lobjCommand Is Nothing Then
                        lobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Builds an UPDATE through GetUpdateQuery from the object's current values and returns
        ''' True once it has run. The affected-row count is ignored, so True only means the
        ''' statement executed. Creator, creation time and UserId are not among the columns. The
        ''' last updater becomes UserId and the last-updated time the current clock. Returns False
        ''' for null arguments or any exception.
        ''' </summary>
        Public Shared Function EditMarketWatch(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                ByRef pobjMarketWatch As MarketWatch) As Boolean
            If Not pobjConnection Is Nothing AndAlso Not pobjMarketWatch Is Nothing Then
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
                Dim larrSegNames(MWEdit.SIZE) As String
                Dim larrValues(MWEdit.SIZE) As String
                Dim lstrQuery As String

                Try
                    lobjCommand = pobjConnection.CreateCommand()

                    larrSegNames(MWEdit.MWID) = MarketWatchBean.f_Id
                    larrSegNames(MWEdit.MWName) = MarketWatchBean.f_Name
                    larrSegNames(MWEdit.MWSegmentId) = MarketWatchBean.f_SegmentId
                    larrSegNames(MWEdit.MWFormat) = MarketWatchBean.f_Format
                    larrSegNames(MWEdit.MWNoOfLegs) = MarketWatchBean.f_NoOfLegs
                    larrSegNames(MWEdit.MWSortType) = MarketWatchBean.f_SortType
                    larrSegNames(MWEdit.MWSortFrequency) = MarketWatchBean.f_SortFrequency
                    larrSegNames(MWEdit.MWLastUpdatedBy) = MarketWatchBean.f_LastUpdatedBy
                    larrSegNames(MWEdit.MWLastUpdatedAt) = MarketWatchBean.f_LastUpdatedAt
                    larrSegNames(MWEdit.MWFIELD1) = MarketWatchBean.f_Field1
                    larrSegNames(MWEdit.MWFIELD2) = MarketWatchBean.f_Field2
                    larrSegNames(MWEdit.MWFIELD3) = MarketWatchBean.f_Field3
                    larrSegNames(MWEdit.MWFIELD4) = MarketWatchBean.f_Field4
                    larrSegNames(MWEdit.MWROWSTATE) = MarketWatchBean.f_RowState
                    larrSegNames(MWEdit.MWType) = MarketWatchBean.f_Type
                    larrSegNames(MWEdit.MWAdmin) = MarketWatchBean.f_Admin

                    ' Id fills a value slot like the other columns. GetUpdateQuery also receives
                    ' its slot index, MWEdit.MWID, as a separate argument.
                    larrValues(MWEdit.MWID) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Id)
                    larrValues(MWEdit.MWName) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Name)
                    larrValues(MWEdit.MWSegmentId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SegmentId)
                    larrValues(MWEdit.MWFormat) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Format)
                    larrValues(MWEdit.MWNoOfLegs) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.NoOfLegs)
                    larrValues(MWEdit.MWSortType) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortType)
                    larrValues(MWEdit.MWSortFrequency) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortFrequency)
                    larrValues(MWEdit.MWLastUpdatedBy) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId)
                    larrValues(MWEdit.MWLastUpdatedAt) = Utilities.LocalDbUtility.GetSQLDateValue(Now)
                    larrValues(MWEdit.MWFIELD1) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.mintField1)
                    larrValues(MWEdit.MWFIELD2) = Utilities.LocalDbUtility.GetSQLDateValue(pobjMarketWatch.mdtField2)
                    larrValues(MWEdit.MWFIELD3) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.mstrField3)
                    larrValues(MWEdit.MWFIELD4) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Field4)
                    ' This value is neither quoted nor formatted: it is the column name followed
                    ' by "+ 1". The statement therefore increments the stored row state instead of
                    ' assigning a literal, so a row at 3 becomes 4 after this edit.
                    larrValues(MWEdit.MWROWSTATE) = MarketWatchBean.f_RowState & " + 1"
                    larrValues(MWEdit.MWType) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Type)
                    larrValues(MWEdit.MWAdmin) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Admin)
                    ' The slot indexes MWEdit.MWID (1) and MWEdit.MWAdmin (16) are passed as
                    ' separate arguments.
                    lstrQuery = Utilities.LocalDbUtility.GetUpdateQuery("MarketWatch", larrSegNames, larrValues, MWEdit.MWID, MWEdit.MWAdmin, True)

                    lobjCommand.CommandText = lstrQuery
                    lobjCommand.ExecuteNonQuery()

                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If Not lobjCommand Is Nothing Then
                        lobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Deletes the row with the given id outright rather than lowering its row state. Ids of
        ''' zero or less return False without touching the database. An id with no matching row
        ''' still returns True, because the affected-row count is not checked. The id is an Integer
        ''' concatenated into the text, so it needs no quoting.
        ''' </summary>
        Public Shared Function DeleteMarketWatch(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                ByVal pintMarketWatch As Integer) As Boolean
            If Not pobjConnection Is Nothing AndAlso pintMarketWatch > 0 Then
                Dim lstrQuery As String
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing

                Try
                    lobjCommand = pobjConnection.CreateCommand()
                    lstrQuery = "DELETE FROM MarketWatch WHERE " & MarketWatchBean.f_Id & " = " & pintMarketWatch
                    lobjCommand.CommandText = lstrQuery
                    lobjCommand.ExecuteNonQuery()
                    Return True
                Catch err As Exception
                    Return False
                Finally
                    If Not lobjCommand Is Nothing Then
                        lobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Loads every watch with a row state above zero except those named DEFAULT, optionally for
        ''' one user. The default of -1, and also 0, skip the user filter; any positive id adds an
        ''' equality test on the user column. Returns a collection, possibly empty, when the query
        ''' runs. Returns Nothing for a null connection, or when the query or a row conversion
        ''' throws; the partly filled collection is then dropped.
        ''' </summary>
        Public Shared Function GetMarketWatches(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                   Optional ByVal plngUserId As Long = -1) As MarketWatchCollection
            If Not pobjConnection Is Nothing Then
                Dim lstrQuery As String = ""
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
                Dim lobjReader As Finisar.SQLite.SQLiteDataReader = Nothing
                Dim lobjMarketWatch As MarketWatch
                Dim lobjMarketWatches As MarketWatchCollection = Nothing


                Try
                    lobjCommand = pobjConnection.CreateCommand()
                    lstrQuery = "SELECT * FROM MarketWatch WHERE " & MarketWatchBean.f_RowState & " > 0 " & _
                                "  AND " & MarketWatchBean.f_Name & " Not Like 'DEFAULT' "

                    If plngUserId > 0 Then
                        lstrQuery &= " AND " & MarketWatchBean.f_UsId & " = " & plngUserId
                    End If

                    lobjCommand.CommandText = lstrQuery
                    lobjReader = lobjCommand.ExecuteReader()
                    If Not lobjReader Is Nothing Then
                        lobjMarketWatches = New MarketWatchCollection()
                        ' Each row gets a fresh object, so entries in the collection never share
                        ' state.
                        Do While lobjReader.Read()
                            lobjMarketWatch = New MarketWatch()
                            SetMarketWatchData(lobjReader, lobjMarketWatch)
                            lobjMarketWatches.Add(lobjMarketWatch)
                        Loop
                    End If
                    ' Returning from inside Try still runs the Finally block, which closes the
                    ' reader after the collection has been built.
                    Return lobjMarketWatches
                Catch err As Exception

                Finally
                    If Not lobjCommand Is Nothing Then
                        lobjCommand = Nothing
                    End If
                    If Not lobjReader Is Nothing Then
                        ' Reads any remaining rows before closing. After a completed loop this
                        ' finds none, but after an exception in the middle of the loop it consumes
                        ' the rest.
                        Do While lobjReader.Read
                        Loop
                        lobjReader.Close()
                        lobjReader = Nothing
                    End If
                End Try
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Fetches one watch by id, provided its row state is above zero. Returns Nothing when the
        ''' connection is null, when no such row exists, or when anything throws. Only the first
        ''' returned row is used.
        ''' </summary>
        Public Shared Function GetMarketWatch(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                           ByVal pintMarketWatchId As Integer) As MarketWatch
            Dim lobjMarketWatch As MarketWatch = Nothing

            If Not pobjConnection Is Nothing Then
                Dim lstrQuery As String = ""
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
                Dim lobjReader As Finisar.SQLite.SQLiteDataReader = Nothing
                Dim lblnRecordFound As Boolean

                Try
                    lobjCommand = pobjConnection.CreateCommand()
                    lstrQuery = "SELECT * FROM MarketWatch WHERE " & MarketWatchBean.f_RowState & " > 0 "
                    lstrQuery &= " AND " & MarketWatchBean.f_Id & " = " & pintMarketWatchId

                    lobjCommand.CommandText = lstrQuery
                    lobjReader = lobjCommand.ExecuteReader()
                    If Not lobjReader Is Nothing Then
                        ' Read moves the reader to the first row and reports whether one exists.
                        ' The reader must be positioned there before SetMarketWatchData reads any
                        ' columns.
                        lblnRecordFound = lobjReader.Read()
                        If lblnRecordFound Then
                            lobjMarketWatch = New MarketWatch()
                            SetMarketWatchData(lobjReader, lobjMarketWatch)
                        End If
                    End If
                Catch err As Exception

                Finally
                    If Not lobjCommand Is Nothing Then
                        lobjCommand = Nothing
                    End If
                    If Not lobjReader Is Nothing Then
                        Do While lobjReader.Read()
                        Loop
                        lobjReader.Close()
                        lobjReader = Nothing
                    End If
                End Try
            End If
            Return lobjMarketWatch
        End Function

#End Region

#Region "Private Shared Subs"
        ''' <summary>
        ''' Copies the reader's current row into the object, creating one if the caller passed
        ''' Nothing; ByRef makes that new object visible to the caller. Every value goes through
        ''' GetStringValue and then CInt or CDate, so numbers and dates are parsed from text, with
        ''' CDate using the current culture. Id, user, name, segment, format, creator, creation time
        ''' and row state are read without a null check. The other columns are checked for DBNull
        ''' first, and when null the field keeps its current value, such as 1 for NoOfLegs on a new
        ''' object.
        ''' </summary>
        Private Shared Sub SetMarketWatchData(ByRef pobjReader As Finisar.SQLite.SQLiteDataReader, _
                                              ByRef pobjMarketWatch As MarketWatch)
            If pobjMarketWatch Is Nothing Then
                pobjMarketWatch = New MarketWatch()
            End If
            pobjMarketWatch.Id = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Id)))
            pobjMarketWatch.UserId = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_UsId)))
            pobjMarketWatch.Name = Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Name))
            pobjMarketWatch.SegmentId = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_SegmentId)))
            pobjMarketWatch.Format = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Format)))
            If pobjReader.Item(MarketWatchBean.f_NoOfLegs) IsNot DBNull.Value Then
                pobjMarketWatch.NoOfLegs = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_NoOfLegs)))
            End If
            If pobjReader.Item(MarketWatchBean.f_SortType) IsNot DBNull.Value Then
                pobjMarketWatch.SortType = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_SortType)))
            End If
            If pobjReader.Item(MarketWatchBean.f_SortFrequency) IsNot DBNull.Value Then
                pobjMarketWatch.SortFrequency = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_SortFrequency)))
            End If
            If pobjReader.Item(MarketWatchBean.f_Field4) IsNot DBNull.Value Then
                pobjMarketWatch.Field4 = Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Field4))
            End If
            If pobjReader.Item(MarketWatchBean.f_Type) IsNot DBNull.Value Then
                pobjMarketWatch.Type = Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Type))
            End If
            If pobjReader.Item(MarketWatchBean.f_Admin) IsNot DBNull.Value Then
                pobjMarketWatch.Admin = Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Admin))
            End If
            pobjMarketWatch.mintCreatedBy = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_CreatedBy)))
            pobjMarketWatch.mdtCreatedAt = CDate(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_CreatedAt)))
            If pobjReader.Item(MarketWatchBean.f_LastUpdatedBy) IsNot DBNull.Value Then
                pobjMarketWatch.mintLastUpdatedBy = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_LastUpdatedBy)))
            End If
            If pobjReader.Item(MarketWatchBean.f_LastUpdatedAt) IsNot DBNull.Value Then
                pobjMarketWatch.mdtLastUpdatedAt = CDate(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_LastUpdatedAt)))
            End If
            If pobjReader.Item(MarketWatchBean.f_Field1) IsNot DBNull.Value Then
                pobjMarketWatch.mintField1 = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Field1)))
            End If
            If pobjReader.Item(MarketWatchBean.f_Field2) IsNot DBNull.Value Then
                pobjMarketWatch.mdtField2 = CDate(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Field2)))
            End If
            If pobjReader.Item(MarketWatchBean.f_Field3) IsNot DBNull.Value Then
                pobjMarketWatch.mstrField3 = Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_Field3))
            End If
            ' Read without a DBNull check. Every row reaching here passed the row state > 0 filter
            ' in both SELECT methods.
            pobjMarketWatch.mintRowState = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchBean.f_RowState)))
        End Sub

#End Region

    End Class

End Namespace
