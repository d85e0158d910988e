' Loads a screen's definition from a shared SQLite screens database, merges it with a per-user
' column layout stored in a user-specific SQLite file, and turns a query over the screen's tables
' into delimited text: header rows, data rows and a totals row. The constructor opens both
' connections, first copying the shared user-screen-fields database into a folder named after the
' user id when the user has no copy. ProcessHeaderData is the main path. It reloads the screen row
' and its fields, seeds the user's layout from the default fields when the user has none, and
' reloads that layout. It then builds the header, the SELECT text and the data, and leaves the
' result in FullData. GetPreEditUserScreenFields and SetPreEditUserScreenFields read and replace
' the stored layout for an editing step; field definitions must be loaded before any layout read,
' because layout rows are matched to definitions by field id.
Option Explicit On

Imports RecordSplitter
Imports System.Text
Imports GetDataForStocks
Imports Infrastructure
Imports Infrastructure.Utilities
Imports Utilities.Utilities
Imports Constants

Namespace LocalDb
    ''' <summary>
    ''' An instance holds one user's view of one screen, and its state fills in stages: the screen
    ''' row (tables, filter, summary flag), then the field definitions as a list and an id-keyed
    ''' hash, then the user's layout, then the header, query and data text. Each stage reads fields
    ''' set by the stages before it, so a private step run out of order works on stale or empty
    ''' values.
    ''' </summary>
    Public Class Screen

        ''' <summary>
        ''' Column indexes of a record passed to SetPreEditUserScreenFields, in the same order as
        ''' the column list of the INSERT built by GetUserScreenFieldsQuery; only USFSCRID, USFSFID
        ''' and USFPosition are used by name, the other slots are read by literal index.
        ''' </summary>
        Private Enum UserScreenFields
            USFID = 0
            USFUSID = 1
            USFModeId = 2
            USFSCRID = 3
            USFSFID = 4
            USFPosition = 5
            USFCreatedBy = 6
            USFCreatedAt = 7
            USFLastUpdatedBy = 8
            USFLastUpdatedAt = 9
            USFFIELD1 = 10
            USFFIELD2 = 11
            USFFIELD3 = 12
            USFFIELD4 = 13
            USFROWSTATE = 14
        End Enum

        ''' <summary>
        ''' Written as the USFModeId value of every user screen field row this class inserts, in
        ''' both insert builders.
        ''' </summary>
        Private THICK_CLIENT As Integer = 1

        ''' <summary>
        ''' SELECT text built by GetScreenQuery during ProcessHeaderData and executed by
        ''' GetDataString; it is cleared before each rebuild.
        ''' </summary>
        Private mstrScreenQuery As String
        ''' <summary>
        ''' Rows written by the last GetDataString, the totals row included; SetHeader puts this
        ''' count, and this count minus one, into the header.
        ''' </summary>
        Private mintDataRows As Integer
        ''' <summary>
        ''' Data rows plus the totals row from GetDataString, or empty when no connection was
        ''' supplied or the query failed.
        ''' </summary>
        Private mstrDataString As String
        ''' <summary>
        ''' Header followed by data, exposed through FullData; set to empty when ProcessHeaderData
        ''' fails.
        ''' </summary>
        Private mstrReturnString As String

        ''' <summary>
        ''' User id; it filters the layout queries, names the per-user database folder, and is
        ''' written as the owner and creator of inserted rows.
        ''' </summary>
        Private mlngUsId As Long
        ''' <summary>
        ''' Screen id used in every screens and layout query and passed with the
        ''' GetDatabaseConnection event.
        ''' </summary>
        Private mintScreenId As Long
        ''' <summary>
        ''' Connection to the shared screens database, opened by the constructor; the source of the
        ''' screen row and its field definitions.
        ''' </summary>
        Private mobjScreensConn As Finisar.SQLite.SQLiteConnection
        ''' <summary>
        ''' Connection to this user's copy of the user-screen-fields database; every layout read and
        ''' write goes through it.
        ''' </summary>
        Private mobjUserScreenFieldsConn As Finisar.SQLite.SQLiteConnection

        ''' <summary>
        ''' True when the screen row read by GetScreenData has a SCRSUMMARYTYPE column; only then
        ''' does that read change mblnsummaryType.
        ''' </summary>
        Private mblnSummaryTypeIsPresent As Boolean
        ''' <summary>
        ''' When true, GetScreenFieldsData reads each field's SFAggregateFunction value, which
        ''' drives the totals row; when false, every field is built with an empty aggregate value.
        ''' </summary>
        Private mblnsummaryType As Boolean

        ''' <summary>
        ''' Whether the screen fields table has an SFAggregateFunction column, checked once per
        ''' GetScreenFieldsData call before any row is read.
        ''' </summary>
        Private mblnAggregateFunctionIsPresent As Boolean


        ''' <summary>
        ''' Table expression placed after FROM in the screen query; empty when no active screen row
        ''' was found.
        ''' </summary>
        Private mstrSCRTable As String
        ''' <summary>
        ''' The screen's own filter, joined after any caller filter in GetScreenQuery.
        ''' </summary>
        Private mstrSCRWhereClause As String

        ''' <summary>
        ''' The four header rows from GetHeaderInfo, without the leading counts.
        ''' </summary>
        Private mstrHeaderPartial As String
        ''' <summary>
        ''' Counts plus the four header rows, built by SetHeader after the data is read, so the row
        ''' count is known by then.
        ''' </summary>
        Private mstrHeaderFull As String

        ''' <summary>
        ''' Field definitions keyed by the id value exactly as the reader returned it;
        ''' GetUserScreenFieldsData, GetPreEditUserScreenFields and GetScreenQuery look fields up
        ''' here by id, so this must be filled before any of them runs.
        ''' </summary>
        Private mobjScreenFieldsHashColl As Hashtable = New Hashtable
        ''' <summary>
        ''' The same definitions in SFPosition order; used to seed default layouts and to list the
        ''' fields not yet in a user's layout.
        ''' </summary>
        Private mobjScreenFieldsColl As ScreenFieldsArraylist = New ScreenFieldsArraylist
        ''' <summary>
        ''' The user's layout in USFPosition order. Its order fixes the header cells and the SELECT
        ''' column order, and decides which field formats each result column by index.
        ''' </summary>
        Private mobjUserScreenFieldsColl As ArrayList = New ArrayList

        ''' <summary>
        ''' Raised by ProcessHeaderData to ask the owner for the connection the screen query runs
        ''' on. The handler sets the ByRef argument; if it leaves it Nothing, no data rows are built
        ''' and the header reports zero rows.
        ''' </summary>
        Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As Finisar.SQLite.SQLiteConnection, ByVal pintScreenId As Integer)
        ''' <summary>
        ''' Shared by all instances; GetValueForSpecialFields uses it to turn exchange, market and
        ''' segment codes into text. If it is not set, those cells come out empty, because the
        ''' resulting exception is caught there.
        ''' </summary>
        Private Shared mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS

        ''' <summary>
        ''' Set this before the fields load to choose whether aggregate functions are read;
        ''' GetScreenData overwrites it whenever the screens table has the SCRSUMMARYTYPE column.
        ''' </summary>
        Public Property SummaryType() As Boolean
            Get
                SummaryType = mblnsummaryType
            End Get
            Set(ByVal Value As Boolean)
                mblnsummaryType = Value
            End Set
        End Property


        ''' <summary>
        ''' One column of a screen: its stored definition, plus a FormatInfo code, a visibility flag
        ''' and an alignment derived from the type number at construction. The layout entries are
        ''' separate instances copied from a definition, carrying the user's position and width.
        ''' </summary>
        Public Class ScreenField
            Private mintScreenId As Integer

            Private mintId As Integer
            Private mstrDisplayName As String
            Private mintPosition As Integer
            Private mintWidth As Integer
            Private mintPrecision As Integer
            Private mstrName As String
            Private mintDataType As Integer
            ''' <summary>
            ''' Type code whose decimal digits, zero-padded on the left to
            ''' ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, hold the hidden, alignment,
            ''' exchange, default and removable flags at the positions that class names.
            ''' </summary>
            Private mintType As Integer
            ''' <summary>
            ''' The SFFIELD3 value; it is passed to GetFormattedValue for every cell of this field,
            ''' and GetScreenQuery uses it as the column expression for most "$" fields.
            ''' </summary>
            Private mstrField3 As String
            ''' <summary>
            ''' The Field4 value; for "$Price$" it is the selected column expression, and
            ''' GetValueForSpecialFields splits the price value only when it is set.
            ''' </summary>
            Private mstrField4 As String
            Private mstrMarketWatchType As String
            ''' <summary>
            ''' Aggregate name such as SUM or AVG; GetDataString upper-cases it in place on every
            ''' cell and totals the column only when it names one of five functions.
            ''' </summary>
            Private mstrFunctionType As String
            ''' <summary>
            ''' Built once by GetSFType at construction and sent as the second header row.
            ''' </summary>
            Private mstrFormatInfo As String
            ''' <summary>
            ''' The aggregate input most recently read for this field by GetDataString; it is
            ''' overwritten on every row, so after a read it holds the last row's value.
            ''' </summary>
            Private mdblValue As Double
            ''' <summary>
            ''' 0, 1 or 2 taken from the alignment digit: digit 0 gives 0, digit 1 gives 2 and digit
            ''' 2 gives 1; any other digit leaves the initial 0.
            ''' </summary>
            Private mintAlignment As Integer
            ''' <summary>
            ''' Starts True; GetSFType sets it from the hidden digit during construction.
            ''' </summary>
            Private mblnVisible As Boolean = True


            Public ReadOnly Property SFId() As Integer
                Get
                    SFId = mintId
                End Get
            End Property

            Public ReadOnly Property Name() As String
                Get
                    Name = mstrName
                End Get
            End Property

            Public ReadOnly Property DataType() As Integer
                Get
                    DataType = mintDataType
                End Get
            End Property

            Public ReadOnly Property SFType() As Integer
                Get
                    SFType = mintType
                End Get
            End Property

            Public ReadOnly Property Precision() As Integer
                Get
                    Precision = mintPrecision
                End Get
            End Property

            Public ReadOnly Property DisplayName() As String
                Get
                    DisplayName = mstrDisplayName
                End Get
            End Property

            Public ReadOnly Property Width() As Integer
                Get
                    Width = mintWidth
                End Get
            End Property

            Public ReadOnly Property Position() As Integer
                Get
                    Position = mintPosition
                End Get
            End Property

            Public ReadOnly Property Field3() As String
                Get
                    Field3 = mstrField3
                End Get
            End Property

            Public ReadOnly Property Field4() As String
                Get
                    Field4 = mstrField4
                End Get
            End Property

            Public ReadOnly Property FormatInfo() As String
                Get
                    FormatInfo = mstrFormatInfo
                End Get
            End Property

            ''' <summary>
            ''' Writable so that GetDataString can store the upper-cased name back. A definition and
            ''' its layout copy are separate objects, so setting one leaves the other unchanged.
            ''' </summary>
            Public Property FunctionType() As String
                Get
                    FunctionType = mstrFunctionType
                End Get
                Set(ByVal pstrFunctionType As String)
                    mstrFunctionType = pstrFunctionType
                End Set
            End Property

            Public Property Value() As Double
                Get
                    Value = mdblValue
                End Get
                Set(ByVal pdblValue As Double)
                    mdblValue = pdblValue
                End Set
            End Property


            Public ReadOnly Property Alignment() As Integer
                Get
                    Alignment = mintAlignment
                End Get
            End Property

            Public ReadOnly Property Visible() As Boolean
                Get
                    Visible = mblnVisible
                End Get
            End Property

            ''' <summary>
            ''' Stores every value and then derives FormatInfo, Visible and Alignment, so those
            ''' three are fixed for the life of the instance; a changed type needs a new instance.
            ''' </summary>
            Public Sub New(ByVal pintScreenId As Integer, _
                           ByVal pintId As Integer, _
                           ByVal pstrName As String, _
                           ByVal pstrDisplayName As String, _
                           ByVal pintDataType As Integer, _
                           ByVal pintType As Integer, _
                           ByVal pintWidth As Integer, _
                           ByVal pintPrecision As Integer, _
                           ByVal pintPosition As Integer, _
                           ByVal pstrField3 As String, _
                           ByVal pstrField4 As String, _
                           ByVal pstrFunctionType As String)

                mintScreenId = pintScreenId

                mintId = pintId
                mstrDisplayName = pstrDisplayName
                mintPosition = pintPosition
                mintWidth = pintWidth
                mintPrecision = pintPrecision
                mstrName = pstrName
                mintDataType = pintDataType
                mintType = pintType
                mstrField3 = pstrField3
                mstrField4 = pstrField4
                mstrFunctionType = pstrFunctionType


                ' Runs last, because GetSFType reads the type and data type stored above.
                ProcessData()
            End Sub

            Private Sub ProcessData()

                mstrFormatInfo = GetSFType()


            End Sub

            ''' <summary>
            ''' One-letter data class appended to FormatInfo: "A" for string, "N" for integer or
            ''' double, "D" for any of the seven date and time types, and an empty string for any
            ''' other value.
            ''' </summary>
            Private Function GetDataType() As String
                If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                    GetDataType = "A"
                ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                    GetDataType = "N"
                ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or _
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or _
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or _
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or _
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or _
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or _
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
                    GetDataType = "D"
                Else
                    GetDataType = ""
                End If
            End Function

            ''' <summary>
            ''' Builds FormatInfo from four parts in a fixed order: hidden or shown marker, right or
            ''' left alignment marker, data type letter, exchange digit. Example: a shown string
            ''' field whose alignment digit is "1" and exchange digit is "2" yields showField &amp;
            ''' rightAlignment &amp; "A" &amp; "2". It also sets mblnVisible and mintAlignment as
            ''' side effects, which is why the constructor calls it through ProcessData.
            ''' </summary>
            Private Function GetSFType() As String

                Dim lstrType As String
                ' Assigning the Integer to a String gives its decimal digits, so each flag is one
                ' character.
                lstrType = mintType

                ' Zeros are added on the left so that flag positions count from a fixed width. A
                ' type with more digits than TYPE_STRING_LENGTH is not cut, so its digits sit
                ' further right than the positions assume.
                lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

                If lstrType.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
                    GetSFType = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                    mblnVisible = False
                Else
                    GetSFType = ScreensConstants.DisplayColumnNamesConstants.showField
                    mblnVisible = True
                End If

                ' The FormatInfo marker treats only "1" as right-aligned, so digit "2" gets the
                ' left marker here while mintAlignment below receives 1 for it.
                If lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                    GetSFType += ScreensConstants.DisplayColumnNamesConstants.rightAlignment
                Else
                    GetSFType += ScreensConstants.DisplayColumnNamesConstants.leftAlignment
                End If


                If lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
                    mintAlignment = 0
                ElseIf lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                    mintAlignment = 2
                ElseIf lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
                    mintAlignment = 1
                End If
                ' An unknown data type appends nothing, which shortens the code by one character.
                GetSFType += GetDataType()
                GetSFType += lstrType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
            End Function

            ''' <summary>
            ''' Recomputes the padded digits on each read and converts the single exchange character
            ''' to Integer.
            ''' </summary>
            Public ReadOnly Property ExchangeId() As Integer
                Get
                    Dim lstrType As String
                    lstrType = mintType

                    lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

                    ExchangeId = lstrType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
                End Get
            End Property

            ''' <summary>
            ''' FillDataInUserScreenFieldsTable uses this flag to pick the fields that seed a new
            ''' layout, and GetPreEditUserScreenFields reports it as Y or N for fields not yet in
            ''' the layout.
            ''' </summary>
            Public Function IsDefault() As Boolean
                Dim lstrType As String
                lstrType = mintType
                lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
                If lstrType.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
                    IsDefault = True
                Else
                    IsDefault = False
                End If
            End Function

            ''' <summary>
            ''' Reported as Y or N for each field in GetPreEditUserScreenFields; it has no effect
            ''' inside this class.
            ''' </summary>
            Public Function IsRemovable() As Boolean
                Dim lstrType As String
                lstrType = mintType
                lstrType = lstrType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
                If lstrType.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
                    IsRemovable = True
                Else
                    IsRemovable = False
                End If
            End Function

            Public Property MarketWatchType() As String
                Get
                    MarketWatchType = mstrMarketWatchType
                End Get
                Set(ByVal Value As String)
                    ' Nothing, an empty string and a blank string are all stored as "0", so the
                    ' getter never returns Nothing once the value has been set.
                    If Value Is Nothing OrElse Value.Trim.Length = 0 Then
                        mstrMarketWatchType = "0"
                    Else
                        mstrMarketWatchType = Value
                    End If
                End Set
            End Property
        End Class


        ''' <summary>
        ''' The connections are kept by reference and opened here, so the caller's objects are the
        ''' ones this instance queries and writes through.
        ''' </summary>
        Public Sub New(ByVal plngUsId As Long, _
        ByVal pintScreenId As Integer, _
        ByRef pobjScreensConn As Finisar.SQLite.SQLiteConnection, _
        ByRef pobjUserScreenFieldConn As Finisar.SQLite.SQLiteConnection)

            mlngUsId = plngUsId
            mintScreenId = pintScreenId
            mobjScreensConn = pobjScreensConn
            mobjUserScreenFieldsConn = pobjUserScreenFieldConn
            ' The screens database opens from its shared location; the user database opens only
            ' after its per-user file is known to exist.
            LocalDbUtility.OpenDatabase(mobjScreensConn, Constants.General.DATABASE_SCREENS, False)

            ' The per-user folder sits under the application's startup folder and is named by the
            ' user id.
            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & mlngUsId) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & mlngUsId)
            End If
            ' The shared file is a template copied only when the user has no copy, so a saved
            ' layout is never replaced; if the template is missing, File.Copy throws out of the
            ' constructor.
            If Not System.IO.File.Exists(Application.StartupPath & "\" & mlngUsId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db") Then
                System.IO.File.Copy(Application.StartupPath & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db", Application.StartupPath & "\" & mlngUsId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db")
            End If

            LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        End Sub

        ''' <summary>
        ''' Loads the screen row and its definitions on first use, and again on every read while the
        ''' list stays empty; the user layout is not loaded here.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsArray() As ArrayList
            Get
                If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
                    GetScreenData()
                    GetScreenFieldsData()
                End If
                ScreenFieldsArray = mobjScreenFieldsColl
            End Get
        End Property

        ''' <summary>
        ''' Same lazy load as ScreenFieldsArray; both properties trigger the same two reads, which
        ''' refill the list and the hash together.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsHash() As Hashtable
            Get
                If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
                    GetScreenData()
                    GetScreenFieldsData()
                End If
                ScreenFieldsHash = mobjScreenFieldsHashColl
            End Get
        End Property

        Public Shared Property UtilityEMS() As Utilities.UtilitiesHelper.UtilityEMS
            Get
                UtilityEMS = mobjUtilityEMS
            End Get
            Set(ByVal pobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS)
                mobjUtilityEMS = pobjUtilityEMS
            End Set
        End Property

        ''' <summary>
        ''' Empty until ProcessHeaderData succeeds, and emptied again when it fails.
        ''' </summary>
        Public ReadOnly Property FullData() As String
            Get
                FullData = mstrReturnString
            End Get
        End Property

        ''' <summary>
        ''' Must run after GetHeaderInfo and GetDataString, because it reads mstrHeaderPartial and
        ''' mintDataRows.
        ''' </summary>
        Private Function SetHeader() As Boolean
            ' The header is "0||", then the row count including the totals row, a record
            ' delimiter, the column count, "|", the row count minus one, a row delimiter, and the
            ' four header rows. Three data rows give counts 4 and 3. When no data string was
            ' built because no data connection was supplied, mintDataRows is 0, and the second
            ' count is -1.
            mstrHeaderFull = "0" & "||" & mintDataRows & ScreensConstants.DisplayColumnNamesConstants.recordDelimiter & GetScreenFieldsCount() & "|" & mintDataRows - 1 & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & mstrHeaderPartial
            Return True
        End Function


        ''' <summary>
        ''' pstrWhereClause is SQL text added as given after WHERE, ahead of the screen's own
        ''' filter.
        ''' </summary>
        Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "")
            Dim lobjConnection As Finisar.SQLite.SQLiteConnection = Nothing
            Try
                ' Definitions are reloaded on every call; GetScreenFieldsData runs only when
                ' GetScreenData succeeded, and a failed load is logged there, after which the
                ' steps below work on whatever collections are present.
                If GetScreenData() Then
                    If GetScreenFieldsData() Then
                    End If
                End If
                ' A user with no active layout rows for this screen is given the default fields
                ' first, so a new user sees a populated grid.
                If Not IsDataInUserScreenFields() Then
                    FillDataInUserScreenFieldsTable()
                End If
                ' Must follow the definition load, since layout rows are matched to definitions
                ' through the hash.
                Call GetUserScreenFieldsData()
                ' Header rows and the query both depend on the layout just loaded, so both come
                ' after it.
                GetHeaderInfo()
                mstrScreenQuery = ""
                mstrScreenQuery = GetScreenQuery(pstrWhereClause)
                ' The event handler runs synchronously and supplies the data connection through
                ' the ByRef argument.
                RaiseEvent GetDatabaseConnection(lobjConnection, mintScreenId)
                mstrDataString = ""

                If Not lobjConnection Is Nothing Then
                    ' SyncLock evaluates lobjConnection once, so the lock is released on that
                    ' object even though GetDataString sets the ByRef variable to Nothing in its
                    ' Finally.
                    SyncLock lobjConnection
                        mstrDataString = GetDataString(lobjConnection)
                    End SyncLock
                Else
                    mstrDataString = ""
                    mintDataRows = 0
                End If

                SetHeader()
                ' With no connection, the string ends with the row delimiter that follows the
                ' header.
                Me.mstrReturnString = Me.mstrHeaderFull & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & mstrDataString
            Catch ex As Exception
                ' On failure mstrReturnString is cleared, so FullData returns an empty string.
                Logger.WriteLog(" Error in ProcessData() : " & ex.Message)
                mstrReturnString = ""
            Finally

            End Try

        End Sub

        ''' <summary>
        ''' Builds four header rows with one cell per layout entry, in layout order: display names,
        ''' FormatInfo codes, widths, positions. Cells are joined by recordDelimiter and rows by
        ''' rowDelimiter. Example: entries "Qty" (width 60, position 1) and "Price" (width 80,
        ''' position 2) give the width row "60", recordDelimiter, "80".
        ''' </summary>
        Private Sub GetHeaderInfo()
            Dim lintCount As Integer
            Dim lobjScreenField As ScreenField
            Dim lobjDisplayName As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim lobjFormatInfo As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim lobjSize As System.Text.StringBuilder = New System.Text.StringBuilder

            Dim lobjPosition As System.Text.StringBuilder = New System.Text.StringBuilder


            lobjDisplayName = New System.Text.StringBuilder
            lobjFormatInfo = New System.Text.StringBuilder
            lobjSize = New System.Text.StringBuilder
            lobjPosition = New System.Text.StringBuilder


            ' With an empty layout every row is empty, and the result is three rowDelimiters with
            ' nothing between them.
            lintCount = mobjUserScreenFieldsColl.Count

            For lintScreenFieldsIndex = 0 To lintCount - 1
                Try
                    lobjScreenField = CType(mobjUserScreenFieldsColl(lintScreenFieldsIndex), ScreenField)
                    lobjDisplayName.Append(lobjScreenField.DisplayName)
                    lobjFormatInfo.Append(lobjScreenField.FormatInfo)
                    lobjSize.Append(lobjScreenField.Width)
                    lobjPosition.Append(lobjScreenField.Position)
                    ' No delimiter follows the last cell, so each row has one fewer delimiter than
                    ' it has cells.
                    If lintCount - 1 <> lintScreenFieldsIndex Then
                        lobjDisplayName.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lobjFormatInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lobjSize.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lobjPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    End If
                Catch ex As Exception
                    Logger.WriteLog(" Error in GetHeaderInfo : " & ex.Message)
                End Try

            Next

            ' The four rows are joined into one string that SetHeader places after the counts.
            mstrHeaderPartial = lobjDisplayName.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & lobjFormatInfo.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & lobjSize.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & lobjPosition.ToString
        End Sub

        ''' <summary>
        ''' Runs mstrScreenQuery and writes one row per result row. Result column i is formatted
        ''' with layout entry i, which holds because GetScreenQuery emits one SELECT expression per
        ''' layout entry in the same order. It then appends one totals row. It returns an empty
        ''' string after any error, and its Finally drains and closes the reader and sets the
        ''' caller's connection variable to Nothing.
        ''' </summary>
        Private Function GetDataString(ByRef pobjDatabaseConn As Finisar.SQLite.SQLiteConnection) As String
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand
            Dim lreader As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim lobjSFielder As ScreenField
            Dim lintFieldCount As Integer
            Dim lstrTotalStringArray() As String
            Dim lintTotalRows() As Integer
            Dim lintAverageRowCount As Integer
            Dim ldoubleTotalRow As Double
            Dim lstringTotal As Double
            Dim lstringAggregateValue As Double
            Dim lstrStringValue As String


            Dim lstrScreenFieldsData As New StringBuilder
            ' ReDim gives upper bound Count, so there is one slot per column plus one. Each total
            ' slot is Nothing until the column's first aggregate value arrives; lintTotalRows
            ' counts the AVG cells in each column.
            ReDim lstrTotalStringArray(mobjUserScreenFieldsColl.Count)
            ReDim lintTotalRows(mobjUserScreenFieldsColl.Count)
            Try
                lobjCommand = pobjDatabaseConn.CreateCommand
                lobjCommand.CommandText = mstrScreenQuery
                lreader = lobjCommand.ExecuteReader()
                ' The row count is reset only once the reader has opened; if the query throws
                ' first, the previous count remains.
                mintDataRows = 0

                If Not lreader Is Nothing Then
                    While lreader.Read
                        lintFieldCount = lreader.FieldCount
                        ' A row delimiter goes before every row except the first, so the text
                        ' never starts with one.
                        If lstrScreenFieldsData.Length > 0 Then lstrScreenFieldsData.Append(ScreensConstants.DisplayColumnNamesConstants.rowDelimiter)

                        ' The loop follows the reader's column count, not the layout count; the
                        ' two agree as long as the query came from this layout.
                        For lintScreenFieldsIndex = 0 To lintFieldCount - 1
                            lobjSFielder = CType(mobjUserScreenFieldsColl(lintScreenFieldsIndex), ScreenField)

                            ' Any name beginning with "$" is formatted by
                            ' GetValueForSpecialFields; every other cell goes through
                            ' GetFormattedValue with the field's data type, precision and Field3.
                            If lobjSFielder.Name.StartsWith("$") Then
                                lstrScreenFieldsData.Append(GetValueForSpecialFields(lobjSFielder, lreader.Item(lintScreenFieldsIndex)))
                            Else
                                lstrScreenFieldsData.Append(LocalDbUtility.GetFormattedValue(lreader.Item(lintScreenFieldsIndex), lobjSFielder.DataType, lobjSFielder.Precision, lobjSFielder.Field3))
                            End If

                            Try
                                ' If FunctionType is Nothing, ToString throws here and the inner
                                ' Catch logs and skips this cell's total; the cell text itself is
                                ' already written.
                                lobjSFielder.FunctionType = lobjSFielder.FunctionType.ToString.ToUpper

                                lstrStringValue = lobjSFielder.FunctionType.ToString.ToUpper
                                If lstrStringValue Is Nothing = False Then
                                    ' Replace removes every "$", so "$SUM" and "SUM" compare the
                                    ' same.
                                    If lstrStringValue.StartsWith("$") Then lstrStringValue = lstrStringValue.Replace("$", "")

                                    If lstrStringValue.Trim.ToUpper = "SUM" Or lstrStringValue.Trim.ToUpper = "AVG" Or _
                                            lstrStringValue.Trim.ToUpper = "COUNT" Or _
                                            lstrStringValue.Trim.ToUpper = "MIN" Or _
                                            lstrStringValue.Trim.ToUpper = "MAX" Then

                                        ' Only AVG cells are counted, so the totals row divides
                                        ' only AVG columns.
                                        If lstrStringValue = "AVG" Then
                                            lintTotalRows(lintScreenFieldsIndex) = lintTotalRows(lintScreenFieldsIndex) + 1
                                            lintAverageRowCount = lintAverageRowCount + 1
                                        End If

                                        ' The formatted value is converted to Double on
                                        ' assignment; text that does not convert throws into the
                                        ' inner Catch, leaving the column's running total
                                        ' unchanged for this cell.
                                        lstringAggregateValue = LocalDbUtility.GetFormattedValue(lreader.Item(lintScreenFieldsIndex), lobjSFielder.DataType, lobjSFielder.Precision, lobjSFielder.Field3)
                                        lobjSFielder.Value = lstringAggregateValue
                                        ' MIN seeds its slot only from a value above zero. Cells 5
                                        ' then 3 store "5", then Min(5, 3) = 3. If the first cell
                                        ' is 0, the start value is CDbl(Nothing) = 0, Min(0, 0)
                                        ' stores "0", the minimum stays 0 for the rest of the
                                        ' read, and the totals row shows a blank.
                                        If lstrStringValue = "MIN" Then
                                            If lstrTotalStringArray(lintScreenFieldsIndex) Is Nothing AndAlso lstringAggregateValue > 0 Then
                                                lstrTotalStringArray(lintScreenFieldsIndex) = lstringAggregateValue
                                                lstringTotal = CDbl(lstrTotalStringArray(lintScreenFieldsIndex))
                                            Else
                                                lstringTotal = CDbl(lstrTotalStringArray(lintScreenFieldsIndex))
                                            End If
                                        ElseIf lstrStringValue = "MAX" AndAlso lstrTotalStringArray(lintScreenFieldsIndex) Is Nothing Then
                                            ' A MAX total starts from its first value.
                                            lstringTotal = lstringAggregateValue
                                        Else
                                            ' Every other total starts at 0, because CDbl of
                                            ' Nothing is 0.
                                            lstringTotal = CDbl(lstrTotalStringArray(lintScreenFieldsIndex))
                                        End If
                                        ' Combines this cell with the running total; the result is
                                        ' stored back as text in the slot.
                                        ldoubleTotalRow = GetAggregateValuesBasedOnFunctionType(lstrStringValue, lstringAggregateValue, lstringTotal)
                                        lstrTotalStringArray(lintScreenFieldsIndex) = CStr(ldoubleTotalRow)
                                    End If
                                End If
                            Catch ex As Exception
                                Logger.WriteLog("Screen:GetDataString : Problem in some Aggregate function : " & ex.Message)
                                Logger.WriteLog("Skipping the error , the total row may show wrong results")
                            End Try

                            ' Cells in a row are separated by recordDelimiter, with none after the
                            ' last.
                            If lintScreenFieldsIndex <> lintFieldCount - 1 Then
                                lstrScreenFieldsData.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                            End If
                        Next
                        ' Counts only the data rows here; the totals row is added to the count
                        ' below.
                        mintDataRows = mintDataRows + 1
                    End While

                    ' The array is always allocated above, so a totals row is written even when
                    ' the query returned no rows; every cell of that row is then a blank.
                    If Not lstrTotalStringArray Is Nothing Then
                        lstrScreenFieldsData.Append(ScreensConstants.DisplayColumnNamesConstants.rowDelimiter)
                        ' A record delimiter is written before every cell but the first.
                        Dim lstringAggregateRowData = ""

                        For lintScreenFieldsIndex = 0 To mobjUserScreenFieldsColl.Count - 1
                            If lintScreenFieldsIndex > 0 Then
                                lstringAggregateRowData = lstringAggregateRowData & ScreensConstants.DisplayColumnNamesConstants.recordDelimiter
                            Else
                                lstringAggregateRowData = lstringAggregateRowData & ""
                            End If

                            ' A total of 0 shows as a single space, and so does a column with no
                            ' function, since CDbl(Nothing) is 0. Example: an AVG column with
                            ' cells 10 and 20 holds "30" with count 2 and prints 15, while a SUM
                            ' column with the same cells prints "30".
                            If CDbl(lstrTotalStringArray(lintScreenFieldsIndex)) = 0 Then
                                lstringAggregateRowData = lstringAggregateRowData & " "
                            ElseIf lintTotalRows(lintScreenFieldsIndex) Then
                                ' lintTotalRows holds the number of AVG cells read in this
                                ' column, so the sum is divided by that column's own row count.
                                lstringAggregateRowData = lstringAggregateRowData & Convert.ToDouble(CDbl(lstrTotalStringArray(lintScreenFieldsIndex)) / lintTotalRows(lintScreenFieldsIndex))
                            Else
                                ' SUM, MIN, MAX and COUNT totals are printed as the stored text of
                                ' the Double.
                                lstringAggregateRowData = lstringAggregateRowData + lstrTotalStringArray(lintScreenFieldsIndex)
                            End If
                        Next
                        ' The totals row is counted, so SetHeader's first count is data rows plus
                        ' one.
                        mintDataRows = mintDataRows + 1
                        lstrScreenFieldsData.Append(lstringAggregateRowData)
                    End If
                End If
                ' Reached only when the read finished without an exception.
                Return lstrScreenFieldsData.ToString

            Catch lExcep As System.Exception
                Logger.WriteLog("Error in GetDataString() : " & lExcep.Message)
                If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
                    Logger.WriteLog("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
                End If
            Finally
                ' Remaining rows are read before Close, the same drain used by every reader in
                ' this class.
                If Not lreader Is Nothing Then
                    While lreader.Read

                    End While
                    lreader.Close()
                    lreader = Nothing
                End If
                lobjCommand = Nothing
                ' Clears the ByRef argument, so the caller's variable is Nothing after the call.
                pobjDatabaseConn = Nothing
            End Try
            ' Reached only after the Catch has logged the error.
            Return ""
        End Function

        ''' <summary>
        ''' Folds one cell value into a column's running total. SUM and AVG add, MAX and MIN keep
        ''' the larger or smaller value, and COUNT adds 1 whatever the value; AVG's division happens
        ''' when the totals row is written. Example: MAX with previous 7 and value 9 returns 9. A
        ''' name outside the five cases returns 0.
        ''' </summary>
        Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double

            Dim ldoubleAggregateValue As Double
            Select Case pstrFunctionType.Trim.ToUpper
                Case "SUM"
                    ldoubleAggregateValue = pdblValue + pdblPreviousValue
                Case "MAX"
                    ldoubleAggregateValue = Math.Max(pdblPreviousValue, pdblValue)
                Case "MIN"
                    ldoubleAggregateValue = Math.Min(pdblPreviousValue, pdblValue)
                Case "COUNT"
                    ldoubleAggregateValue = pdblPreviousValue + 1
                Case "AVG"
                    ldoubleAggregateValue = pdblValue + pdblPreviousValue
            End Select
            Return ldoubleAggregateValue
        End Function

        ''' <summary>
        ''' Turns a "$" field's raw value into text. User name, back-office id and identifier fields
        ''' return the value as text; "$Price$" values of the form prefix|amount are formatted by
        ''' their prefix; exchange, market and segment codes are looked up through the shared
        ''' UtilityEMS. Nothing, DBNull, non-numeric input and any exception all give an empty
        ''' string.
        ''' </summary>
        Private Shared Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenField, ByRef pobjValue As Object) As String

            Dim lstrFieldName As String
            Dim lintValue As Integer
            Dim lstrStringValue As String = ""
            Dim lobjValue As String()
            Try
                ' Field names are compared upper-cased on both sides, so case in the stored name
                ' does not matter.
                lstrFieldName = pobjScreenField.Name.ToUpper
                If lstrFieldName = ScreenFieldBean.USER_NAME.ToUpper Or lstrFieldName = ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                    If pobjValue Is Nothing Then
                        Return ""
                    End If
                    If pobjValue Is DBNull.Value Then
                        Return ""
                    End If
                    Return CStr(pobjValue)
                ElseIf lstrFieldName = ScreenFieldBean.IDENTIFIER.ToUpper Then
                    If pobjValue Is Nothing Then
                        Return ""
                    End If
                    If pobjValue Is DBNull.Value Then
                        Return ""
                    End If
                    Return CStr(pobjValue)
                ElseIf lstrFieldName = "$Price$".ToUpper Then
                    ' A missing price shows as "0.00" rather than blank.
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    End If
                    If pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    ' Only a field with Field4 set is split; without it, or without a "|", the
                    ' value falls through to the code lookup below, which has no case for price
                    ' and returns an empty string.
                    If pobjScreenField.Field4 Is Nothing = False Then
                        ' Split is called late-bound on the Object value.
                        lobjValue = pobjValue.Split("|")
                        If lobjValue.Length > 1 Then
                            ' When the prefix equals General.MKT_CURRENCY_VALUE the amount gets 4
                            ' decimals; otherwise it uses the field's own precision.
                            If lobjValue(0) = General.MKT_CURRENCY_VALUE Then
                                lstrStringValue = LocalDbUtility.GetFormattedValue(lobjValue(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrStringValue = LocalDbUtility.GetFormattedValue(lobjValue(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrStringValue
                        End If
                    End If
                End If

                If pobjValue Is Nothing Then
                    lstrStringValue = ""
                    Return ""
                End If

                If pobjValue Is DBNull.Value Then Return ""

                ' Non-numeric values return empty before Integer.Parse is reached.
                If Not IsNumeric(pobjValue) Then
                    Return ""
                End If
                ' A numeric value that is not a whole number, such as 1.5, makes Integer.Parse
                ' throw, and the Catch returns an empty string.
                lintValue = Integer.Parse(pobjValue)
                ' Any other field name falls through all three cases and returns the empty string
                ' set above.
                Select Case lstrFieldName
                    Case ScreenFieldBean.EXCHANGE.ToUpper
                        lstrStringValue = mobjUtilityEMS.GetExchangeString(lintValue.ToString)
                    Case ScreenFieldBean.MARKET.ToUpper
                        lstrStringValue = mobjUtilityEMS.GetMarketString(lintValue)
                    Case ScreenFieldBean.SEGMENT.ToUpper
                        lstrStringValue = mobjUtilityEMS.GetSegmentString(lintValue.ToString)
                End Select
                Return lstrStringValue

            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Returns the layout as editing records: "0||", the record count, RECORDSEPARATOR, then
        ''' the records joined by RECORDSEPARATOR with columns ended by COLUMNSEPARATOR. Saved rows
        ''' come first, carrying all their stored columns, then the display name, removable Y/N and
        ''' "Y". Each definition missing from the layout follows with the same column positions,
        ''' then the display name, removable Y/N and default Y/N. On failure it logs and returns the
        ''' Boolean False converted to its String form.
        ''' </summary>
        Public Function GetPreEditUserScreenFields() As String
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand
            Dim lreader As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim lintFieldCount As Integer
            Dim j As Integer
            Dim lnewstrReturnString As New System.Text.StringBuilder
            Dim lstrSQL As String
            Dim lobjUserScreenField As ScreenField
            Dim lobjScreenField As ScreenField
            Dim lintRows As Integer
            Dim lstrReturnString As String
            Dim lobjScreenFields As New Hashtable
            Try
                ' Reloads definitions and layout, seeding defaults first, so a user with no saved
                ' rows receives the default fields as saved records.
                Call GetScreenData()
                Call GetScreenFieldsData()
                If Not IsDataInUserScreenFields() Then
                    FillDataInUserScreenFieldsTable()
                End If
                GetUserScreenFieldsData()

                ' Same filter and order as GetUserScreenFieldsData, but the rows are read raw so
                ' every stored column can be echoed back.
                lstrSQL = " SELECT * FROM " & General.TABLE_USER_SCREEN_FIELDS & _
                       " WHERE " & UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                       UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
               UserScreenFieldBean.f_RowState & " > 0 " & _
               " ORDER BY " & UserScreenFieldBean.f_Position

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrSQL
                lreader = lobjCommand.ExecuteReader()
                If Not lreader Is Nothing Then
                    While lreader.Read
                        lintFieldCount = lreader.FieldCount
                        ' A saved row whose field id is missing from the hash (an inactive field)
                        ' is skipped.
                        lobjScreenField = mobjScreenFieldsHashColl.Item(lreader.Item(UserScreenFieldBean.f_SfId))
                        ' A saved row is skipped before any separator is written, so skipped rows
                        ' leave no empty record behind.
                        If lobjScreenField Is Nothing Then Continue While
                        If lnewstrReturnString.Length > 0 Then lnewstrReturnString.Append(Constants.StockConstants.RECORDSEPARATOR)
                        ' Every stored column is followed by COLUMNSEPARATOR, so the display name
                        ' lands right after the last stored column.
                        For j = 0 To lintFieldCount - 1
                            lnewstrReturnString.Append(LocalDbUtility.GetStringValue(lreader.Item(j)))
                            lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        Next
                        lnewstrReturnString.Append(lobjScreenField.DisplayName)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If lobjScreenField.IsRemovable Then
                            lnewstrReturnString.Append("Y")
                        Else
                            lnewstrReturnString.Append("N")
                        End If
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        ' Saved rows always end with "Y", where unsaved fields end with their
                        ' default flag.
                        lnewstrReturnString.Append("Y")
                        lintRows = lintRows + 1
                    End While
                End If

                ' Collects the field ids already in the layout; Hashtable.Add throws on a repeated
                ' id, so a layout listing one field twice ends in the Catch.
                For lintIndex = 0 To mobjUserScreenFieldsColl.Count - 1
                    lobjUserScreenField = CType(mobjUserScreenFieldsColl(lintIndex), ScreenField)
                    lobjScreenFields.Add(lobjUserScreenField.SFId, lobjUserScreenField)
                Next
                lobjUserScreenField = Nothing
                For lintIndex = 0 To mobjScreenFieldsColl.Count - 1
                    lobjScreenField = mobjScreenFieldsColl(lintIndex)
                    ' Only definitions absent from the layout are added, each one as a new record.
                    If lobjScreenFields.Contains(lobjScreenField.SFId) = False Then
                        lintRows = lintRows + 1
                        ' Columns 0 to 2 (id, user, mode) are left empty, and screen id, field id
                        ' and position then fill columns 3 to 5, matching the UserScreenFields
                        ' indexes.
                        lnewstrReturnString.Append(Constants.StockConstants.RECORDSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(mintScreenId)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(lobjScreenField.SFId)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(lobjScreenField.Position)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        ' The width lands in column 12, the USFFIELD3 slot, which is where
                        ' SetPreEditUserScreenFields reads the width back and where
                        ' GetUserScreenFieldsData takes the layout width from.
                        lnewstrReturnString.Append(lobjScreenField.Width)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lnewstrReturnString.Append(lobjScreenField.DisplayName)
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If lobjScreenField.IsRemovable Then
                            lnewstrReturnString.Append("Y")
                        Else
                            lnewstrReturnString.Append("N")
                        End If
                        lnewstrReturnString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If lobjScreenField.IsDefault Then
                            lnewstrReturnString.Append("Y")
                        Else
                            lnewstrReturnString.Append("N")
                        End If
                    End If
                Next
                ' The count covers both saved and unsaved records; SetPreEditUserScreenFields
                ' reads it back from field 2 of record 0.
                lstrReturnString = "0||" & CStr(lintRows) & Constants.StockConstants.RECORDSEPARATOR & lnewstrReturnString.ToString
                Return lstrReturnString
            Catch ex As Exception
                Logger.WriteLog("Error in GetPreEditUserScreenFields() : " & ex.Message)
                Return False
            Finally
                ' The reader is drained and closed only when it is still open.
                If lreader Is Nothing = False Then
                    If Not lreader.IsClosed Then
                        While lreader.Read
                        End While
                        lreader.Close()
                    End If
                    lreader = Nothing
                End If

                lobjCommand = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Replaces this screen's layout with the given records in one transaction: all rows for
        ''' the screen id are deleted, then each record is inserted with a fresh id. The input has
        ''' the shape produced by GetPreEditUserScreenFields, with the count in field 2 of record 0
        ''' and records numbered from 1. On failure the transaction is rolled back and the exception
        ''' is rethrown to the caller.
        ''' </summary>
        Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
            Dim lstrRecords() As String
            Dim lobjUserScreenFieldCommand As Finisar.SQLite.SQLiteCommand = Nothing

            Dim lintRecords As Integer
            Dim i As Integer
            Dim lstrRecord() As String
            Dim lstrSelectStatement As String
            Dim lstringId As Object
            Try
                ' Splitting of Records
                Dim lobjRecordhelper As New RecordHelper(pstrUSFRecords)
                ' A blank count means zero records, so the delete still runs and the screen is
                ' left with no layout; the next ProcessHeaderData then seeds the default fields
                ' again.
                If lobjRecordhelper.getField(0, 2).Trim.Length = 0 Then
                    lintRecords = 0
                Else
                    lintRecords = CInt(lobjRecordhelper.getField(0, 2))
                End If

                lobjUserScreenFieldCommand = mobjUserScreenFieldsConn.CreateCommand
                ' The delete and the inserts run in one transaction, so a failure during the
                ' inserts rolls back the delete as well.
                mobjUserScreenFieldsConn.BeginTransaction()
                ' The delete matches on screen id alone, so every row for this screen in the
                ' user's file is removed, whatever its user id.
                lobjUserScreenFieldCommand.CommandText = " DELETE FROM " & General.TABLE_USER_SCREEN_FIELDS & _
                                                 " WHERE " & UserScreenFieldBean.f_ScrId & " = " & mintScreenId

                lobjUserScreenFieldCommand.ExecuteNonQuery()

                ' Getting the Max ID
                lstringId = Nothing
                Try
                    ' The highest id is read after the delete, so new ids continue from whatever
                    ' remains in the table; an empty table returns DBNull, which becomes 0.
                    lstrSelectStatement = " SELECT Max(" & UserScreenFieldBean.f_Id & ") FROM " & General.TABLE_USER_SCREEN_FIELDS
                    lobjUserScreenFieldCommand = mobjUserScreenFieldsConn.CreateCommand()
                    lobjUserScreenFieldCommand.CommandText = lstrSelectStatement
                    lstringId = lobjUserScreenFieldCommand.ExecuteScalar()
                    If lstringId Is DBNull.Value Then lstringId = 0
                Catch lExep As System.Exception

                End Try
                ' Example: with a remaining highest id of 40 and three records, the inserts
                ' receive ids 41, 42 and 43.
                For i = 1 To lintRecords
                    ' Each record is an array of columns in the UserScreenFields order; a record
                    ' shorter than 15 columns throws at the first index it lacks and rolls back
                    ' the whole save.
                    lstrRecord = lobjRecordhelper.getRecord(i)
                    ' If no Id is present then Insert else Update
                    If lstrRecord(0).Trim.Length = 0 Then
                        ' Inserting
                        lstringId = lstringId + 1
                        ' Both branches assign the next id, so a record's own id is replaced
                        ' either way.
                        lstrRecord(0) = lstringId
                        lstrRecord(1) = mlngUsId
                        lstrRecord(14) = 1
                        ' Resetting the CreatedAt 
                        lstrRecord(7) = LocalDbUtility.GetSQLDateValue(CStr(Now)).Replace("'", "")
                    Else
                        ' Updating Id
                        lstringId = lstringId + 1
                        lstrRecord(0) = lstringId
                    End If

                    ' Executing the Statement
                    lobjUserScreenFieldCommand.CommandText = GetUserScreenFieldsQuery(lstrRecord)
                    ' Parameters are cleared first, since the same command object is reused for
                    ' every record.
                    lobjUserScreenFieldCommand.Parameters.Clear()
                    ' The values are added in the order of the "?" placeholders in
                    ' GetUserScreenFieldsQuery: id, screen id, field id, position, USFFIELD3. CLng
                    ' throws on a non-numeric slot, which rolls back the save.
                    AddCommandParameter(lobjUserScreenFieldCommand, System.Data.DbType.Int64, CLng(lstrRecord(0)))
                    AddCommandParameter(lobjUserScreenFieldCommand, System.Data.DbType.Int64, CLng(lstrRecord(UserScreenFields.USFSCRID)))
                    AddCommandParameter(lobjUserScreenFieldCommand, System.Data.DbType.Int64, CLng(lstrRecord(UserScreenFields.USFSFID)))
                    AddCommandParameter(lobjUserScreenFieldCommand, System.Data.DbType.Int64, CLng(lstrRecord(UserScreenFields.USFPosition)))
                    AddCommandParameter(lobjUserScreenFieldCommand, System.Data.DbType.String, lstrRecord(12))
                    lobjUserScreenFieldCommand.ExecuteNonQuery()
                Next

                ' The commit goes through the command's Transaction and happens only when one is
                ' attached to the command.
                If Not lobjUserScreenFieldCommand Is Nothing Then
                    If Not lobjUserScreenFieldCommand.Transaction Is Nothing Then
                        lobjUserScreenFieldCommand.Transaction.Commit()
                    End If
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in SetPreEditUserScreenFields() : " & ex.Message)
                If Not lobjUserScreenFieldCommand Is Nothing Then
                    If Not lobjUserScreenFieldCommand.Transaction Is Nothing Then
                        lobjUserScreenFieldCommand.Transaction.Rollback()
                    End If
                End If
                ' Rethrown after the rollback, so callers see the failure instead of an empty
                ' layout.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds a parameterized INSERT whose five "?" placeholders take the id, screen id, field
        ''' id, position and USFFIELD3 in that order. User id, mode, creator, creation time and row
        ''' state 1 are written into the text, and the remaining columns are Null.
        ''' </summary>
        Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
            Dim lstrCommand As New System.Text.StringBuilder

            lstrCommand.Append("INSERT INTO " & General.TABLE_USER_SCREEN_FIELDS & " ( " & _
                                "USFID" & General.COMMA & _
                                "USFUSID" & General.COMMA & _
                                "USFModeId" & General.COMMA & _
                                "USFSCRID" & General.COMMA & _
                                "USFSFID" & General.COMMA & _
                                "USFPosition" & General.COMMA & _
                                "USFCreatedBy" & General.COMMA & _
                                "USFCreatedAt" & General.COMMA & _
                                "USFLastUpdatedBy" & General.COMMA & _
                                "USFLastUpdatedAt" & General.COMMA & _
                                "USFFIELD1" & General.COMMA & _
                                "USFFIELD2" & General.COMMA & _
                                "USFFIELD3" & General.COMMA & _
                                "USFFIELD4" & General.COMMA & _
                                "USFROWSTATE" & _
                                " ) VALUES ( ")
            ' First placeholder: the row id.
            lstrCommand.Append("?").Append(" , ")
            lstrCommand.Append(mlngUsId).Append(" , ")
            lstrCommand.Append(THICK_CLIENT).Append(" , ")
            lstrCommand.Append("?").Append(" , ")
            lstrCommand.Append("?").Append(" , ")
            lstrCommand.Append("?").Append(" , ")
            lstrCommand.Append(mlngUsId).Append(" , ")
            ' Creation time is the current time, formatted as a SQL date by LocalDbUtility.
            lstrCommand.Append(LocalDbUtility.GetSQLDateValue(CStr(Now))).Append(" , ")
            lstrCommand.Append(" Null ").Append(" , ")
            lstrCommand.Append(" Null ").Append(" , ")
            lstrCommand.Append(" Null ").Append(" , ")
            lstrCommand.Append(" Null ").Append(" , ")
            ' USFFIELD3 holds the column width, as in the default insert.
            lstrCommand.Append("?").Append(" , ")
            lstrCommand.Append(" Null ").Append(" , ")
            ' Row state 1 makes the row match the "> 0" filter used by every layout query.
            lstrCommand.Append(" 1 ")
            lstrCommand.Append(" ) ")

            GetUserScreenFieldsQuery = lstrCommand.ToString
        End Function

        ''' <summary>
        ''' Adds an unnamed parameter; positional "?" placeholders are matched in the order
        ''' parameters are added, so callers must add them in placeholder order.
        ''' </summary>
        Private Shared Sub AddCommandParameter(ByVal pobjCommand As System.Data.IDbCommand, ByVal penmType As System.Data.DbType, ByVal pobjValue As Object)
            Dim lobjParameter As System.Data.IDbDataParameter = pobjCommand.CreateParameter()
            lobjParameter.DbType = penmType
            lobjParameter.Value = pobjValue
            pobjCommand.Parameters.Add(lobjParameter)
        End Sub


#Region "Helper Functions"


        ''' <summary>
        ''' Reads the active screen row for mintScreenId and stores its tables, its filter and, when
        ''' the column exists, the summary flag. If no row matches, tables and filter stay empty and
        ''' it still returns True. A DBNull in the tables or filter column makes CStr throw, and the
        ''' method then returns False.
        ''' </summary>
        Private Function GetScreenData() As Boolean
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand
            Dim lreader As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim lstrSQL As String
            Try
                lstrSQL = " SELECT * FROM " & General.TABLE_SCREENS & _
                        " WHERE " & ScreenBean.f_Id & " = " & mintScreenId & " AND " & _
                        ScreenBean.f_RowState & " > 0 "

                lobjCommand = mobjScreensConn.CreateCommand()
                lobjCommand.CommandText = lstrSQL
                lreader = lobjCommand.ExecuteReader()
                ' Cleared before reading, so a missing screen row leaves no values from an earlier
                ' screen behind.
                mstrSCRTable = ""
                mstrSCRWhereClause = ""
                If Not lreader Is Nothing Then
                    ' Only the first matching row is used.
                    If lreader.Read Then
                        mstrSCRTable = CStr(lreader.Item(ScreenBean.f_Tables))
                        mstrSCRWhereClause = CStr(lreader.Item(ScreenBean.f_WhereClause))
                        ' Checked before reading, so a screens table without SCRSUMMARYTYPE does
                        ' not throw; mblnsummaryType then keeps its earlier value.
                        mblnSummaryTypeIsPresent = IsColumnPresentInTable(lreader, "SCRSUMMARYTYPE")
                        If mblnSummaryTypeIsPresent Then
                            If Not IsDBNull(lreader("SCRSUMMARYTYPE")) Then
                                mblnsummaryType = Convert.ToBoolean(lreader("SCRSUMMARYTYPE"))
                            Else
                                mblnsummaryType = False
                            End If
                        End If
                    End If
                End If
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenData() : " & ex.Message)
                Return False
            Finally
                If Not lreader Is Nothing Then
                    If Not lreader.IsClosed Then
                        ' Remaining rows are read before Close.
                        While lreader.Read
                        End While
                        lreader.Close()
                    End If
                    lreader = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Column count for the header, taken from the user layout, not from the screen
        ''' definitions.
        ''' </summary>
        Private Function GetScreenFieldsCount() As Integer
            Try
                Return mobjUserScreenFieldsColl.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Looks for a column by name, ignoring case and surrounding spaces in the requested name;
        ''' it reads only the reader's schema, so it works before Read is called.
        ''' </summary>
        Private Shared Function IsColumnPresentInTable(ByVal pobjDataReader As Finisar.SQLite.SQLiteDataReader, _
                                                    ByVal pstrColumnName As String) As Boolean
            Dim lintColumnNumber As Integer
            Dim lintColCount As Integer
            lintColCount = pobjDataReader.FieldCount
            For lintColumnNumber = 0 To lintColCount - 1
                If pobjDataReader.GetName(lintColumnNumber).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Rebuilds the definition list and hash from the screen's active field rows in SFPosition
        ''' order. A row that fails conversion is logged and skipped, and the rest still load. The
        ''' list and hash are replaced only after the reader opens, so a query error keeps the
        ''' previous definitions.
        ''' </summary>
        Private Function GetScreenFieldsData() As Boolean
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand
            Dim lreader As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim lobjScreenField As ScreenField
            Dim lstrAggregateFunctionColumnValue As String
            Dim lstrSQL As String
            Try
                lstrSQL = " SELECT * FROM " & General.TABLE_SCREEN_FIELDS & _
                       " WHERE " & ScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
               ScreenFieldBean.f_RowState & " > 0  ORDER BY " & ScreenFieldBean.f_Position

                lobjCommand = mobjScreensConn.CreateCommand()
                lobjCommand.CommandText = lstrSQL
                lreader = lobjCommand.ExecuteReader()

                If Not lreader Is Nothing Then
                    mobjScreenFieldsColl = New ScreenFieldsArraylist
                    mobjScreenFieldsHashColl = New Hashtable
                    ' Checked once against the schema so that rows are not probed for a column the
                    ' table lacks.
                    mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lreader, "SFAggregateFunction")
                    While lreader.Read
                        Try
                            ' The aggregate function is read only for summary screens; otherwise
                            ' every field gets an empty value.
                            If mblnsummaryType = True Then
                                If mblnAggregateFunctionIsPresent = False Then
                                    lstrAggregateFunctionColumnValue = ""
                                Else
                                    If Not IsDBNull(lreader("SFAggregateFunction")) Then
                                        lstrAggregateFunctionColumnValue = lreader("SFAggregateFunction")
                                    Else
                                        lstrAggregateFunctionColumnValue = ""
                                    End If
                                End If
                            Else
                                lstrAggregateFunctionColumnValue = ""
                            End If


                            ' The ScreenField constructor derives FormatInfo, visibility and
                            ' alignment from the type read here.
                            lobjScreenField = New ScreenField(CInt(lreader.Item(ScreenFieldBean.f_ScrId)), _
                                                         CInt(lreader.Item(ScreenFieldBean.f_Id)), _
                                                        CStr(lreader.Item(ScreenFieldBean.f_Name)), _
                                                        CStr(lreader.Item(ScreenFieldBean.f_DisplayName)), _
                                                        lreader.Item(ScreenFieldBean.f_DataType), _
                                                        lreader.Item(ScreenFieldBean.f_Type), _
                                                        lreader.Item(ScreenFieldBean.f_Width), _
                                                        lreader.Item(ScreenFieldBean.f_Precision), _
                                                        lreader.Item(ScreenFieldBean.f_Position), _
                                                        LocalDbUtility.GetStringValue(lreader.Item("SFFIELD3")), _
                                                        LocalDbUtility.GetStringValue(lreader.Item(ScreenFieldBean.f_Field4)), _
                                                        LocalDbUtility.GetStringValue(lstrAggregateFunctionColumnValue))
                            ' MarketWatchType comes from Field1; a null or blank value becomes "0"
                            ' through the property setter.
                            lobjScreenField.MarketWatchType = LocalDbUtility.GetStringValue(lreader.Item(ScreenFieldBean.f_Field1))
                            mobjScreenFieldsColl.Add(lobjScreenField)
                            ' The list entry is added first, so a repeated field id, which makes
                            ' Hashtable.Add throw, leaves the field in the list but not in the
                            ' hash.
                            mobjScreenFieldsHashColl.Add(lreader.Item(ScreenFieldBean.f_Id), lobjScreenField)
                        Catch lExcep As System.Exception

                            Logger.WriteLog("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & lExcep.Message)
                        End Try

                    End While
                End If
                Return True

            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenFieldsData() : " & ex.Message)
                Return False
            Finally
                If Not lreader Is Nothing Then

                    If Not lreader.IsClosed Then
                        While lreader.Read
                        End While
                        lreader.Close()
                    End If

                    lreader = Nothing
                End If
                lobjCommand = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds the user layout from the user database, in USFPosition order. Each row is
        ''' matched to a definition by field id through the hash; unmatched rows are dropped. Each
        ''' entry is a new ScreenField copied from the definition, with the user's position, and
        ''' with the width taken from USFFIELD3.
        ''' </summary>
        Private Function GetUserScreenFieldsData() As Boolean
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand
            Dim lreader As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim lobjUserScreenField As ScreenField
            Dim lobjScreenField As ScreenField
            Dim lstrSQL As String
            Try

                lstrSQL = " SELECT * FROM " & General.TABLE_USER_SCREEN_FIELDS & _
                        " WHERE " & UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                        UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & UserScreenFieldBean.f_Position

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand
                lobjCommand.CommandText = lstrSQL
                lreader = lobjCommand.ExecuteReader

                If Not lreader Is Nothing Then
                    ' Replaced only after the reader opens, so a failed query keeps the previous
                    ' layout.
                    mobjUserScreenFieldsColl = New ArrayList
                    While lreader.Read
                        ' Lookup uses the field id value as the reader returns it, matching how
                        ' GetScreenFieldsData keyed the hash.
                        lobjScreenField = CType(mobjScreenFieldsHashColl.Item(lreader.Item(UserScreenFieldBean.f_SfId)), ScreenField)
                        Try
                            If Not lobjScreenField Is Nothing Then
                                ' The width argument here is the row's USFFIELD3 text, which both
                                ' insert paths fill with the column width.
                                lobjUserScreenField = New ScreenField(CInt(lreader.Item(UserScreenFieldBean.f_ScrId)), _
                                                    lobjScreenField.SFId, _
                                                    lobjScreenField.Name, _
                                                   lobjScreenField.DisplayName, _
                                                   lobjScreenField.DataType, _
                                                   lobjScreenField.SFType, _
                                                   LocalDbUtility.GetStringValue(lreader.Item(UserScreenFieldBean.f_Field3)), _
                                                   lobjScreenField.Precision, _
                                                   lreader.Item(UserScreenFieldBean.f_Position), _
                                                          lobjScreenField.Field3, _
                                                          lobjScreenField.Field4, _
                                                    LocalDbUtility.GetStringValue(lobjScreenField.FunctionType))

                                mobjUserScreenFieldsColl.Add(lobjUserScreenField)
                            End If
                        Catch lExcep As System.Exception
                            Logger.WriteLog("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & lExcep.Message)
                        End Try
                    End While
                End If
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetUserScreenFieldsData() : " & ex.Message)
                Return False
            Finally
                If Not lreader Is Nothing Then
                    If Not lreader.IsClosed Then
                        While lreader.Read
                        End While
                        lreader.Close()
                    End If
                    lreader = Nothing
                End If
                lobjCommand = Nothing
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Seeds the user's layout with every default field, in definition order, inside one
        ''' transaction. A failing single insert is logged and skipped while the rest commit. It
        ''' returns False when the screen has no definitions, and also after a rollback on any other
        ''' error.
        ''' </summary>
        Private Function FillDataInUserScreenFieldsTable() As Boolean
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
            Try
                Dim lobjScreenField As ScreenField
                Dim lstrInsertStatement As String
                Dim lintRecords As Integer
                Dim i As Integer

                lintRecords = mobjScreenFieldsColl.Count
                ' With no definitions nothing is inserted, and the user stays without a layout.
                If lintRecords <= 0 Then
                    Return False
                End If
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand
                ' Each insert builder reads Max(id) on this same connection inside the
                ' transaction, so it sees the rows inserted just before and the ids follow one
                ' another.
                mobjUserScreenFieldsConn.BeginTransaction()
                For i = 0 To lintRecords - 1
                    lobjScreenField = mobjScreenFieldsColl(i)
                    ' Only fields flagged default in their type digits start in a new layout.
                    If lobjScreenField.IsDefault Then
                        lstrInsertStatement = GetUserScreenFieldsInsertCommand(lobjScreenField)
                        Try
                            lobjCommand.CommandText = lstrInsertStatement
                            lobjCommand.ExecuteNonQuery()
                        Catch lExecp As System.Exception
                            Logger.WriteLog("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrInsertStatement)
                        End Try
                    End If

                Next
                ' Commits through the command's attached transaction.
                lobjCommand.Transaction.Commit()
                lobjCommand = Nothing

                Return True
            Catch lExec As System.Exception
                Logger.WriteLog("Error in FillDataInUserScreenFieldsTabl() : " & lExec.Message)
                If Not lobjCommand Is Nothing Then
                    If Not lobjCommand.Transaction Is Nothing Then
                        lobjCommand.Transaction.Rollback()
                    End If
                End If
                Return False
            Finally
                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds a full literal INSERT for one field with id Max(USFID)+1, the user and screen
        ''' ids, the field's position, the current time and row state 1. Example: a highest id of 12
        ''' gives 13, and an empty table gives 1. It returns an empty string if the id query fails.
        ''' </summary>
        Private Function GetUserScreenFieldsInsertCommand(ByRef pobjScreenField As ScreenField) As String
            Dim lstrCommand As New System.Text.StringBuilder
            Dim lstrSelectStatement As String
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
            Dim lstringId As Object
            Try

                lstrSelectStatement = " SELECT Max(" & UserScreenFieldBean.f_Id & ") FROM " & General.TABLE_USER_SCREEN_FIELDS
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrSelectStatement
                lstringId = lobjCommand.ExecuteScalar()
                ' An empty table returns DBNull, which counts as 0, so the first row gets id 1.
                If lstringId Is DBNull.Value Then lstringId = 0
                lstringId = lstringId + 1
                lstrCommand.Append("INSERT INTO UserScreenFields( " & _
                                "USFID" & General.COMMA & _
                                "USFUSID" & General.COMMA & _
                                "USFModeId" & General.COMMA & _
                                "USFSCRID" & General.COMMA & _
                                "USFSFID" & General.COMMA & _
                                "USFPosition" & General.COMMA & _
                                "USFCreatedBy" & General.COMMA & _
                                "USFCreatedAt" & General.COMMA & _
                                "USFLastUpdatedBy" & General.COMMA & _
                                "USFLastUpdatedAt" & General.COMMA & _
                                "USFFIELD1" & General.COMMA & _
                                "USFFIELD2" & General.COMMA & _
                                "USFFIELD3" & General.COMMA & _
                                "USFFIELD4" & General.COMMA & _
                                "USFROWSTATE" & _
                                " ) VALUES ( ")
                lstrCommand.Append(lstringId).Append(" , ")
                lstrCommand.Append(mlngUsId).Append(" , ")
                lstrCommand.Append(THICK_CLIENT).Append(" , ")
                lstrCommand.Append(mintScreenId).Append(" , ")
                lstrCommand.Append(pobjScreenField.SFId).Append(" , ")
                lstrCommand.Append(pobjScreenField.Position).Append(" , ")
                lstrCommand.Append(mlngUsId).Append(" , ")
                lstrCommand.Append(LocalDbUtility.GetSQLDateValue(CStr(Now))).Append(" , ")
                lstrCommand.Append(" Null ").Append(" , ")
                lstrCommand.Append(" Null ").Append(" , ")
                lstrCommand.Append(" Null ").Append(" , ")
                lstrCommand.Append(" Null ").Append(" , ")
                ' The width goes into USFFIELD3 as a SQL string value, where
                ' GetUserScreenFieldsData reads it back as the layout width.
                lstrCommand.Append(LocalDbUtility.GetSQLStringValue(pobjScreenField.Width)).Append(" , ")
                lstrCommand.Append(" Null ").Append(" , ")
                lstrCommand.Append(" 1 ")
                lstrCommand.Append(" ) ")
                Return lstrCommand.ToString
            Catch ex As Exception
                Return ""
            Finally
                If Not lobjCommand Is Nothing Then lobjCommand.Dispose()
                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds "SELECT expressions FROM tables" with one expression per layout entry, in layout
        ''' order, then adds the filters. GetDataString relies on that one-to-one order to format
        ''' each result column. On any error it logs and returns an empty string.
        ''' </summary>
        Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String
            Dim lstrQuery As New StringBuilder
            Dim lintCount As Integer
            Dim lintFieldNumber As Integer
            Dim lobjScreenField As ScreenField
            Dim lstrValue As String
            Dim lobjScreenFieldBean As ScreenField
            Try
                lintCount = mobjUserScreenFieldsColl.Count

                lstrQuery.Append(" SELECT ")
                For lintFieldNumber = 0 To lintCount - 1
                    lobjScreenField = mobjUserScreenFieldsColl(lintFieldNumber)
                    ' Only names that both start and end with "$" are rewritten here; a name that
                    ' only starts with "$" is selected as written, although GetDataString still
                    ' formats it as a special field.
                    If lobjScreenField.Name.StartsWith("$") And lobjScreenField.Name.EndsWith("$") Then
                        ' The identifier field is selected by its own name with the "$" signs
                        ' removed.
                        If lobjScreenField.Name.ToUpper = ScreenFieldBean.IDENTIFIER.ToUpper Then
                            lstrQuery.Append(lobjScreenField.Name.Replace("$", ""))
                        ElseIf lobjScreenField.Name.ToUpper = ScreenFieldBean.USER_NAME.ToUpper Or lobjScreenField.Name.ToUpper = ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                            ' Field3 is upper-cased and its suffix decides the column. Example:
                            ' "ownerid" becomes "OWNER" plus "BackOfficeId", giving
                            ' "OWNERBackOfficeId", and "createdby" becomes "CREATEDBYLoginId"; any
                            ' other value is used as written.
                            lstrValue = lobjScreenField.Field3.Trim.ToUpper
                            If lstrValue.EndsWith("ID") Then
                                lstrValue = lstrValue.Substring(0, lstrValue.Length - 2)
                                lstrValue = lstrValue & "BackOfficeId"
                                lstrQuery.Append(lstrValue)
                            ElseIf lstrValue.EndsWith("BY") Then
                                lstrValue = lstrValue & "LoginId"
                                lstrQuery.Append(lstrValue)
                            Else
                                lstrQuery.Append(lobjScreenField.Field3)
                            End If
                        ElseIf lobjScreenField.Name.ToUpper = "$Price$".ToUpper Then
                            ' The price column comes from the definition's Field4; when no
                            ' definition is found an empty string literal keeps the column count
                            ' unchanged.
                            lobjScreenFieldBean = CType(mobjScreenFieldsHashColl.Item(Long.Parse(lobjScreenField.SFId)), ScreenField)
                            If lobjScreenFieldBean Is Nothing = False Then
                                lstrQuery.Append(lobjScreenFieldBean.Field4)
                            Else
                                lstrQuery.Append("''")
                            End If
                        Else
                            ' Other "$" fields select their Field3 expression, or an empty string
                            ' literal when it is blank, so each entry still produces one column.
                            If lobjScreenField.Field3 <> Nothing And lobjScreenField.Field3.Trim <> "" Then
                                lstrQuery.Append(lobjScreenField.Field3)
                            Else
                                lstrQuery.Append("''")
                            End If
                        End If
                    Else
                        ' Ordinary fields are selected by name.
                        lstrQuery.Append(lobjScreenField.Name)
                    End If
                    ' Expressions are separated by commas, with none after the last.
                    If lintCount - 1 <> lintFieldNumber Then
                        lstrQuery.Append(" , ")
                    End If
                Next
                lstrQuery.Append(" FROM ")

                ' An empty table name, left when no screen row was found, yields a query that
                ' fails when run, and GetDataString then returns an empty string.
                lstrQuery.Append(mstrSCRTable & "  ")
                ' The caller's filter comes first. Example: caller filter "A=1" and screen filter
                ' "B=2" give " WHERE A=1 AND B=2"; with only the screen filter the result is "
                ' WHERE B=2".
                If Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> "" Then
                    lstrQuery.Append(" WHERE ")
                    lstrQuery.Append(pstrWhereClause)
                End If

                If Not mstrSCRWhereClause Is Nothing Then
                    If mstrSCRWhereClause <> "" Then
                        If pstrWhereClause Is Nothing OrElse pstrWhereClause.Trim = "" Then
                            lstrQuery.Append(" WHERE ")
                        Else
                            lstrQuery.Append(" AND ")
                        End If
                        lstrQuery.Append(mstrSCRWhereClause)
                    End If
                End If
                Return lstrQuery.ToString
            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenQuery() : " & ex.Message)
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Reports whether the user has any active layout rows for this screen. A query error
        ''' counts as no rows, which leads both callers to seed the default fields.
        ''' </summary>
        Private Function IsDataInUserScreenFields() As Boolean
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
            Dim lintCount As Integer
            Dim lstrSQL As String
            Try

                lstrSQL = " SELECT Count(*) FROM " & General.TABLE_USER_SCREEN_FIELDS & _
                       " WHERE " & UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                       UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
               UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & UserScreenFieldBean.f_Position

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand
                lobjCommand.CommandText = lstrSQL
                ' Count(*) returns one row, so the result is the count even when nothing matches.
                lintCount = lobjCommand.ExecuteScalar()
                If lintCount <= 0 Then
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not lobjCommand Is Nothing Then lobjCommand.Dispose()
                lobjCommand = Nothing
            End Try
        End Function

    End Class
End Namespace
