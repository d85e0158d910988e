' Stores market watch token rows in the local SQLite table MarketWatchTokens, holding each row's
' values in private fields behind properties. Shared methods build SQL text from the f_ column
' name constants and the LocalDbUtility formatting helpers, run it on a connection the caller
' supplies, and dispose each command in Finally. AddTokens and EditTokens loop over a collection
' and hand each token to AddToken or EditToken, and EditTokens picks by Id. Delete and row
' renumbering methods filter by id, market watch id, token or row number. GetTokens reads live
' rows in row order and fills new objects through SetTokenData, and methods that run a command
' catch their errors and report False, or Nothing for GetTokens.
#Region " Options "
Option Explicit On
Option Infer Off
#End Region

#Region " Imports "
Imports Finisar.SQLite
Imports Constants
Imports Constants.MarketWatchTokenBean
Imports Utilities
#End Region

Namespace LocalMarketWatch
    Public Class MarketWatchToken

#Region " Properties "
        ''' <summary>
        ''' Row key. AddToken overwrites it with the table's highest id plus one, and EditTokens
        ''' treats a value of zero or less as a row not yet inserted.
        ''' </summary>
        Private mintId As Integer
        Private mintMarketWatchId As Integer
        Private mintRowNumber As Integer
        Private mintLegId As Integer
        Private mintExchangeId As Integer
        Private mintSegmentId As Integer
        Private mintToken As Integer
        Private mintNseToken As Integer
        ''' <summary>
        ''' This field backs the BSETOKEN property and is written to the f_MwZalvitroToken column.
        ''' </summary>
        Private mintZalvitroToken As Integer
        ''' <summary>
        ''' This field and mdtCreatedAt have no property. Only AddToken reads them, and EditToken
        ''' leaves those columns as they are.
        ''' </summary>
        Private mintCreatedBy As Integer
        Private mdtCreatedAt As Date
        Private mintLastUpdatedBy As Integer
        Private mdtLastUpdatedAt As Date
        ''' <summary>
        ''' Field1 to Field4 are written by both AddToken and EditToken, but SetTokenData does not
        ''' read them back, so loaded tokens keep default values here.
        ''' </summary>
        Private mintField1 As Integer
        Private mdtField2 As Date
        Private mstrField3 As String
        Private mstrField4 As String
        ''' <summary>
        ''' The database value is managed in SQL: AddToken writes 1 and EditToken increments the
        ''' column. This field is neither sent nor filled on load.
        ''' </summary>
        Private mintRowState As Integer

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

        Public Property RowNumber() As Integer
            Get
                Return mintRowNumber
            End Get
            Set(ByVal value As Integer)
                mintRowNumber = value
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

        Public Property ExchangeId() As Integer
            Get
                Return mintExchangeId
            End Get
            Set(ByVal value As Integer)
                mintExchangeId = value
            End Set
        End Property

        Public Property SegmentId() As Integer
            Get
                Return mintSegmentId
            End Get
            Set(ByVal value As Integer)
                mintSegmentId = value
            End Set
        End Property

        Public Property Token() As Integer
            Get
                Return mintToken
            End Get
            Set(ByVal value As Integer)
                mintToken = value
            End Set
        End Property

        Public Property RowState() As Integer
            Get
                Return mintRowState
            End Get
            Set(ByVal value As Integer)
                mintRowState = value
            End Set
        End Property

        ''' <summary>
        ''' Property name and backing field differ here, and again for BSETOKEN below.
        ''' </summary>
        Public Property NSETOKEN() As Integer
            Get
                Return mintNseToken
            End Get
            Set(ByVal value As Integer)
                mintNseToken = value
            End Set
        End Property

        Public Property BSETOKEN() As Integer
            Get
                Return mintZalvitroToken
            End Get
            Set(ByVal value As Integer)
                mintZalvitroToken = value
            End Set
        End Property
#End Region

#Region " Enum "
        ''' <summary>
        ''' Indexes into the field and value arrays that EditToken builds for an update. Numbering
        ''' starts at 1, so element 0 of those arrays is never filled. Unlike MWTAdd, there are no
        ''' created-by or created-at members, so an update never touches those columns.
        ''' </summary>
        Enum MWTEdit
            MWTID = 1
            MWTMWID
            MWTRowNo
            MWTLegId
            MWTEXID
            MWTSegmentId
            MWTToken
            MWNSEToken
            MWBSEToken
            MWTLastUpdatedBy
            MWTLastUpdatedAt
            MWTFIELD1
            MWTFIELD2
            MWTFIELD3
            MWTFIELD4
            MWTROWSTATE

            ''' <summary>
            ''' SIZE aliases the last member, which is 16 here. Dim x(16) gives 17 elements, indices
            ''' 0 to 16. A new column added after MWTROWSTATE must also move SIZE, or it falls
            ''' outside the arrays.
            ''' </summary>
            SIZE = MWTROWSTATE
        End Enum


        ''' <summary>
        ''' Same layout as MWTEdit plus MWTCreatedBy and MWTCreatedAt at 10 and 11. This pushes
        ''' MWTROWSTATE, and so SIZE, to 18, and the insert arrays get 19 elements.
        ''' </summary>
        Enum MWTAdd
            MWTID = 1
            MWTMWID
            MWTRowNo
            MWTLegId
            MWTEXID
            MWTSegmentId
            MWTToken
            MWNSEToken
            MWBSEToken
            MWTCreatedBy
            MWTCreatedAt
            MWTLastUpdatedBy
            MWTLastUpdatedAt
            MWTFIELD1
            MWTFIELD2
            MWTFIELD3
            MWTFIELD4
            MWTROWSTATE

            SIZE = MWTROWSTATE
        End Enum
#End Region

#Region " Add Method "
        ''' <summary>
        ''' Inserts every token as a new row without checking its Id, so tokens that already have
        ''' rows get duplicates with fresh ids.
        ''' </summary>
        Shared Function AddTokens(ByRef pobjConnection As SQLiteConnection, _
                             ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
            If pobjConnection Is Nothing OrElse pobjTokens Is Nothing Then Return False
            Try
                ' AddToken catches its own exceptions, so its result is collected while every
                ' token is still tried. True here means every AddToken succeeded.
                Dim blnResult As Boolean = True
                ' A Nothing element makes AddToken return False, which only clears the result. The
                ' loop goes on.
                For Each objToken As MarketWatchToken In pobjTokens
                    If Not AddToken(pobjConnection, objToken) Then blnResult = False
                Next
                Return blnResult
            Catch ex As Exception
                Return False
            Finally
            End Try
            Return False
        End Function


        ''' <summary>
        ''' The field array pairs each column name with the value array at the same MWTAdd index,
        ''' and GetInsertQuery joins them by that index up to SIZE.
        ''' </summary>
        Shared Function AddToken(ByRef pobjConnection As SQLiteConnection, _
                            ByRef pobjToken As MarketWatchToken) As Boolean
            If pobjConnection Is Nothing OrElse pobjToken Is Nothing Then Return False
            Dim objCommand As SQLiteCommand = Nothing
            Dim strField(MWTAdd.SIZE) As String
            Dim strValue(MWTAdd.SIZE) As String
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strField(MWTAdd.MWTID) = f_Id
                strField(MWTAdd.MWTMWID) = f_MwId
                strField(MWTAdd.MWTRowNo) = f_RowNo
                strField(MWTAdd.MWTLegId) = f_LegId
                strField(MWTAdd.MWTEXID) = f_ExId
                strField(MWTAdd.MWTSegmentId) = f_SegmentId
                strField(MWTAdd.MWTToken) = f_Token
                strField(MWTAdd.MWNSEToken) = f_MwNseToken
                strField(MWTAdd.MWBSEToken) = f_MwZalvitroToken
                strField(MWTAdd.MWTCreatedBy) = f_CreatedBy
                strField(MWTAdd.MWTCreatedAt) = f_CreatedAt
                strField(MWTAdd.MWTLastUpdatedBy) = f_LastUpdatedBy
                strField(MWTAdd.MWTLastUpdatedAt) = f_LastUpdatedAt
                strField(MWTAdd.MWTFIELD1) = f_Field1
                strField(MWTAdd.MWTFIELD2) = f_Field2
                strField(MWTAdd.MWTFIELD3) = f_Field3
                strField(MWTAdd.MWTFIELD4) = f_Field4
                strField(MWTAdd.MWTROWSTATE) = f_RowState

                ' The new key is the current maximum plus one. For example, with ids 40 and 41 in
                ' the table, the token gets 42. The Id is assigned to the object before the insert
                ' runs.
                Dim lngId As Integer = LocalDbUtility.GetMaxId(pobjConnection, "MarketWatchTokens", f_Id)
                lngId = lngId + 1
                pobjToken.Id = lngId
                ' Reads the Id just assigned, so the inserted row and the caller's object carry
                ' the same key.
                strValue(MWTAdd.MWTID) = LocalDbUtility.GetSQLNumericValue(pobjToken.Id)
                strValue(MWTAdd.MWTMWID) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintMarketWatchId)
                strValue(MWTAdd.MWTRowNo) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintRowNumber)
                strValue(MWTAdd.MWTLegId) = LocalDbUtility.GetSQLNumericValue(pobjToken.LegId)
                strValue(MWTAdd.MWTEXID) = LocalDbUtility.GetSQLNumericValue(pobjToken.ExchangeId)
                strValue(MWTAdd.MWTSegmentId) = LocalDbUtility.GetSQLNumericValue(pobjToken.SegmentId)
                strValue(MWTAdd.MWTToken) = LocalDbUtility.GetSQLNumericValue(pobjToken.Token)
                strValue(MWTAdd.MWNSEToken) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintNseToken)
                strValue(MWTAdd.MWBSEToken) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintZalvitroToken)
                strValue(MWTAdd.MWTCreatedBy) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintCreatedBy)
                strValue(MWTAdd.MWTCreatedAt) = LocalDbUtility.GetSQLDateValue(pobjToken.mdtCreatedAt)
                strValue(MWTAdd.MWTLastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintLastUpdatedBy)
                strValue(MWTAdd.MWTLastUpdatedAt) = LocalDbUtility.GetSQLDateValue(pobjToken.mdtLastUpdatedAt)
                strValue(MWTAdd.MWTFIELD1) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintField1)
                strValue(MWTAdd.MWTFIELD2) = LocalDbUtility.GetSQLDateValue(pobjToken.mdtField2)
                strValue(MWTAdd.MWTFIELD3) = LocalDbUtility.GetSQLStringValue(pobjToken.mstrField3)
                strValue(MWTAdd.MWTFIELD4) = LocalDbUtility.GetSQLStringValue(pobjToken.mstrField4)
                ' Every new row starts at row state 1, the value of
                ' EnumMarketWatchTokenState.Added, whatever RowState holds on the object.
                strValue(MWTAdd.MWTROWSTATE) = "1"
                strQuery = LocalDbUtility.GetInsertQuery("MarketWatchTokens", strField, strValue, MWTAdd.SIZE, True)
                objCommand.CommandText = strQuery
                ' Any exception from the insert lands in the Catch and returns False. The command
                ' is still disposed in Finally.
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
            Return False
        End Function
#End Region

#Region " Edit Method "
        ''' <summary>
        ''' Every token is tried. Returns False if any AddToken or EditToken fails.
        ''' </summary>
        Shared Function EditTokens(ByRef pobjConnection As SQLiteConnection, _
                            ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
            If pobjConnection Is Nothing OrElse pobjTokens Is Nothing Then Return False
            Try
                Dim blnResult As Boolean = True
                For Each objToken As MarketWatchToken In pobjTokens
                    ' A token with Id zero or less is treated as unsaved and inserted, and
                    ' AddToken then gives it a fresh Id. Any other token is updated in place.
                    If objToken.Id <= 0 Then
                        If Not AddToken(pobjConnection, objToken) Then blnResult = False
                    Else
                        If Not EditToken(pobjConnection, objToken) Then blnResult = False
                    End If
                Next
                Return blnResult
            Catch ex As Exception
                Return False
            Finally
            End Try
            Return False
        End Function

        ''' <summary>
        ''' The update is driven by pobjToken.Id, which EditTokens only passes here when it is
        ''' positive.
        ''' </summary>
        Private Shared Function EditToken(ByRef pobjConnection As SQLiteConnection, _
                                    ByRef pobjToken As MarketWatchToken) As Boolean

            If pobjConnection Is Nothing OrElse pobjToken Is Nothing Then Return False
            Dim objCommand As SQLiteCommand = Nothing
            Dim strFields(MWTEdit.SIZE) As String
            Dim strValues(MWTEdit.SIZE) As String
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strFields(MWTEdit.MWTID) = f_Id
                strFields(MWTEdit.MWTMWID) = f_MwId
                strFields(MWTEdit.MWTRowNo) = f_RowNo
                strFields(MWTEdit.MWTLegId) = f_LegId
                strFields(MWTEdit.MWTEXID) = f_ExId
                strFields(MWTEdit.MWTSegmentId) = f_SegmentId
                strFields(MWTEdit.MWTToken) = f_Token
                strFields(MWTEdit.MWNSEToken) = f_MwNseToken
                strFields(MWTEdit.MWBSEToken) = f_MwZalvitroToken
                strFields(MWTEdit.MWTLastUpdatedBy) = f_LastUpdatedBy
                strFields(MWTEdit.MWTLastUpdatedAt) = f_LastUpdatedAt
                strFields(MWTEdit.MWTFIELD1) = f_Field1
                strFields(MWTEdit.MWTFIELD2) = f_Field2
                strFields(MWTEdit.MWTFIELD3) = f_Field3
                strFields(MWTEdit.MWTFIELD4) = f_Field4
                strFields(MWTEdit.MWTROWSTATE) = f_RowState

                strValues(MWTEdit.MWTID) = LocalDbUtility.GetSQLNumericValue(pobjToken.Id)
                strValues(MWTEdit.MWTMWID) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintMarketWatchId)
                strValues(MWTEdit.MWTRowNo) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintRowNumber)
                strValues(MWTEdit.MWTLegId) = LocalDbUtility.GetSQLNumericValue(pobjToken.LegId)
                strValues(MWTEdit.MWTEXID) = LocalDbUtility.GetSQLNumericValue(pobjToken.ExchangeId)
                strValues(MWTEdit.MWTSegmentId) = LocalDbUtility.GetSQLNumericValue(pobjToken.SegmentId)
                strValues(MWTEdit.MWTToken) = LocalDbUtility.GetSQLNumericValue(pobjToken.Token)
                strValues(MWTEdit.MWNSEToken) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintNseToken)
                strValues(MWTEdit.MWBSEToken) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintZalvitroToken)
                strValues(MWTEdit.MWTLastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintLastUpdatedBy)
                strValues(MWTEdit.MWTLastUpdatedAt) = LocalDbUtility.GetSQLDateValue(pobjToken.mdtLastUpdatedAt)
                strValues(MWTEdit.MWTFIELD1) = LocalDbUtility.GetSQLNumericValue(pobjToken.mintField1)
                strValues(MWTEdit.MWTFIELD2) = LocalDbUtility.GetSQLDateValue(pobjToken.mdtField2)
                strValues(MWTEdit.MWTFIELD3) = LocalDbUtility.GetSQLStringValue(pobjToken.mstrField3)
                strValues(MWTEdit.MWTFIELD4) = LocalDbUtility.GetSQLStringValue(pobjToken.mstrField4)
                ' This value is an SQL expression on the column itself, not a literal. Each edit
                ' raises the stored state by one, so a row at 1 becomes 2, then 3, and stays above
                ' 0, which GetTokens requires.
                strValues(MWTEdit.MWTROWSTATE) = f_RowState & " + 1 "

                ' MWTEdit.MWTID is passed as its own argument besides the arrays and SIZE, so the
                ' Id entry must stay filled.
                strQuery = LocalDbUtility.GetUpdateQuery("MarketWatchTokens", strFields, strValues, MWTEdit.MWTID, MWTEdit.SIZE, True)
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
            Return False
        End Function
#End Region

#Region " Delete Method "
        ''' <summary>
        ''' Removes every token row of one market watch. A market watch id of zero or less returns
        ''' False without running anything. True only means the statement ran, because the
        ''' affected-row count is not checked, so a watch with no rows also gives True.
        ''' </summary>
        Shared Function DeleteTokens(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As Boolean
            If pobjConnection Is Nothing OrElse pintMarketWatchId <= 0 Then Return False
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "DELETE FROM MarketWatchTokens WHERE " & _
                    f_MwId & " = " & pintMarketWatchId
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Overload on the collection type. It deletes by Id in a single statement rather than
        ''' calling DeleteToken for each token.
        ''' </summary>
        Private Shared Function DeleteTokens(ByRef pobjConnection As SQLiteConnection, _
                            ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
            If pobjConnection Is Nothing OrElse pobjTokens Is Nothing Then Return False
            Dim objCommand As SQLiteCommand = Nothing
            Dim strIds As String = ""
            Dim strQuery As String
            Try
                For Each objToken As MarketWatchToken In pobjTokens
                    ' Nothing entries and unsaved tokens (Id of zero or less) are skipped. For
                    ' example, ids 5, 0 and 9 build the list "5, 9".
                    If objToken IsNot Nothing AndAlso objToken.Id > 0 Then
                        If strIds IsNot Nothing AndAlso strIds.Length > 0 Then
                            strIds = strIds & ", " & CStr(objToken.Id)
                        Else
                            strIds = CStr(objToken.Id)
                        End If
                    End If
                Next
                ' When no usable id was found, no command is created and the method falls through
                ' to return False.
                If strIds IsNot Nothing AndAlso strIds.Length > 0 Then

                    objCommand = pobjConnection.CreateCommand()
                    strQuery = "DELETE FROM MarketWatchTokens WHERE " & _
                        f_Id & " IN ( " & strIds & " ) "
                    objCommand.CommandText = strQuery
                    objCommand.ExecuteNonQuery()
                    Return True
                End If
            Catch ex As Exception
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Deletes a single row by key. An id of zero or less returns False without a query.
        ''' </summary>
        Private Shared Function DeleteToken(ByRef pobjConnection As SQLiteConnection, ByVal pintId As Integer) As Boolean
            If pobjConnection Is Nothing OrElse pintId <= 0 Then Return False
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "DELETE FROM MarketWatchTokens WHERE " & _
                    f_Id & " = " & pintId
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Deletes every row of the market watch whose token matches. This can be more than one
        ''' row, for example when the same token appears in several legs or rows.
        ''' </summary>
        Shared Function DeleteToken(ByRef pobjConnection As SQLiteConnection, _
                                    ByVal pintMarketWatchId As Integer, ByVal pintToken As Integer) As Boolean
            If pobjConnection Is Nothing OrElse pintMarketWatchId <= 0 OrElse pintToken <= 0 Then Return False
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "DELETE FROM MarketWatchTokens WHERE " & _
                    f_MwId & " = " & pintMarketWatchId & " AND " & f_Token & " = " & pintToken
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Only the market watch id is validated. The row number goes into the SQL as given, so 0
        ''' or a negative number deletes whatever rows carry that number.
        ''' </summary>
        Shared Function DeleteRow(ByRef pobjConnection As SQLiteConnection, _
                                    ByVal pintMarketWatchId As Integer, ByVal pintRowNo As Integer) As Boolean
            If pobjConnection Is Nothing OrElse pintMarketWatchId <= 0 Then Return False
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "DELETE FROM MarketWatchTokens WHERE " & _
                    f_MwId & " = " & pintMarketWatchId & " AND " & f_RowNo & " = " & pintRowNo
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
            Return False
        End Function
#End Region

#Region " Update Method "
        ''' <summary>
        ''' Renumbers every row of the market watch that has the old row number. If a row already
        ''' has the new number, both end up sharing it. To swap rows 2 and 3, a caller must first
        ''' move one of them to an unused number, for example 2 to 99, then 3 to 2, then 99 to 3.
        ''' </summary>
        Shared Function UpdateRow(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, pintOldRowNo As Integer, pintNewRowNo As Integer) As Boolean
            If pobjConnection Is Nothing OrElse pintMarketWatchId <= 0 Then Return False
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "UPDATE MarketWatchTokens SET " & _
                    f_RowNo & " = " & pintNewRowNo & _
                    "  WHERE " & _
                    f_MwId & " = " & pintMarketWatchId & " AND " & _
                    f_RowNo & " = " & pintOldRowNo

                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
            Return False
        End Function
#End Region

#Region " Get Tokens "
        ''' <summary>
        ''' Returns Nothing when the connection is Nothing. If an error occurs after the collection
        ''' is created, the rows read so far are returned, since the Catch does not discard
        ''' objTokens.
        ''' </summary>
        Shared Function GetTokens(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As MarketWatchTokensCollection
            Dim objTokens As MarketWatchTokensCollection = Nothing
            If pobjConnection IsNot Nothing Then
                Dim strQuery As String = ""
                Dim objReader As SQLiteDataReader = Nothing
                Dim objCommand As SQLiteCommand = Nothing
                Try
                    objCommand = pobjConnection.CreateCommand()
                    ' Column names are written literally here instead of through the f_ constants
                    ' used by the other methods. Only rows with a positive row state are returned,
                    ' and they come back ordered by row number.
                    strQuery = "SELECT * FROM MarketWatchTokens WHERE MWTRowState > 0 "
                    strQuery = strQuery & " AND MWTMWID = " & pintMarketWatchId
                    strQuery = strQuery & " ORDER BY MWTRowNo "
                    objCommand.CommandText = strQuery
                    objReader = objCommand.ExecuteReader()
                    If objReader IsNot Nothing Then
                        objTokens = New MarketWatchTokensCollection
                        Dim objToken As MarketWatchToken
                        Do While objReader.Read()
                            objToken = New MarketWatchToken
                            ' A conversion error in SetTokenData ends the loop through the Catch,
                            ' so later rows are not read.
                            SetTokenData(objReader, objToken)
                            objTokens.Add(objToken)
                        Loop
                    End If
                Catch ex As Exception
                Finally
                    ' The reader is read to its end before Close, which also runs when an
                    ' exception stopped the loop early.
                    If objReader IsNot Nothing Then
                        Do While objReader.Read()
                        Loop
                        objReader.Close()
                        objReader = Nothing
                    End If
                    If objCommand IsNot Nothing Then
                        objCommand.Dispose()
                        objCommand = Nothing
                    End If
                End Try
            End If
            Return objTokens
        End Function

        ''' <summary>
        ''' pobjToken is ByRef, so a Nothing argument is replaced with a new object that the caller
        ''' sees. GetTokens always passes a new token.
        ''' </summary>
        Private Shared Sub SetTokenData(ByRef pobjReader As SQLiteDataReader, ByRef pobjToken As MarketWatchToken)
            If pobjToken Is Nothing Then pobjToken = New MarketWatchToken
            ' Id, MarketWatchId, ExchangeId, SegmentId and the three token columns are converted
            ' with CInt and no DBNull check. A value CInt cannot convert raises an exception that
            ' ends the read in GetTokens.
            pobjToken.Id = CInt(LocalDbUtility.GetStringValue(pobjReader(f_Id)))
            pobjToken.MarketWatchId = CInt(LocalDbUtility.GetStringValue(pobjReader(f_MwId)))
            ' Only RowNo and LegId are guarded against DBNull. A null leaves the property at its
            ' default of 0.
            If Not pobjReader(f_RowNo) Is DBNull.Value Then pobjToken.RowNumber = CInt(LocalDbUtility.GetStringValue(pobjReader(f_RowNo)))
            If Not pobjReader(f_LegId) Is DBNull.Value Then pobjToken.LegId = CInt(LocalDbUtility.GetStringValue(pobjReader(f_LegId)))
            pobjToken.ExchangeId = CInt(LocalDbUtility.GetStringValue(pobjReader(f_ExId)))
            pobjToken.SegmentId = CInt(LocalDbUtility.GetStringValue(pobjReader(f_SegmentId)))
            pobjToken.Token = CInt(LocalDbUtility.GetStringValue(pobjReader(f_Token)))
            ' Writes the fields directly instead of the NSETOKEN and BSETOKEN properties. Created,
            ' updated, Field1 to Field4 and RowState are not loaded and keep their defaults.
            pobjToken.mintNseToken = CInt(LocalDbUtility.GetStringValue(pobjReader(f_MwNseToken)))
            pobjToken.mintZalvitroToken = CInt(LocalDbUtility.GetStringValue(pobjReader(f_MwZalvitroToken)))
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' Row states of a watch token; rows above 0 are live, and an edit adds 1.
    ''' </summary>
    Public Enum EnumMarketWatchTokenState
        ''' <summary>
        ''' AddToken writes the literal "1" instead of this member, so the two must be kept equal by
        ''' hand.
        ''' </summary>
        Added = 1
    End Enum
End Namespace
