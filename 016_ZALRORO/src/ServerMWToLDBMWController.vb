' Copies one market watch from the server into the local database and keeps in-memory lookups of
' local and server market watches. AddServerMWToLDBMW sends a request, splits the reply into a
' watch section, a field section and a token section, and hands each record to a Fill method. Each
' Fill method leaves the object it built in an instance field, which the caller reads right after
' the call. The shared collections and hashtables are visible to every instance, and
' mobjLDBMWCollection and mobjServerMWCollection must be set elsewhere before the Construct
' methods, adds or deletes use them.
Imports DataForStocks
Imports RecordSplitter
Imports Constants
Imports Infrastructure

Public Class ServerMWToLDBMWController

    'A collection that contains all the marketwatches in the local database
#Region "Variables"
    Private mobjMarketWatchColl As ZALRORO.LocalMarketWatch.MarketWatchCollection
    ''' <summary>
    ''' Column names for the table built by GetMarketWatches.
    ''' </summary>
    Public Const MarketWatchID As String = "ID"
    Public Const MarketWatchName As String = "Name"

    'This collection will be populated from the server.

    Public Shared mobjServerMWHash As Hashtable
    ''' <summary>
    ''' Local market watches keyed by Id. It is rebuilt by ConstructLDBMWHash, grows in
    ''' AddServerMWToLDBMW and shrinks in DeleteEntryFromLDBMW; Hashtable.Add throws on a duplicate
    ''' Id.
    ''' </summary>
    Public Shared mobjLDBMWHash As Hashtable
    ''' <summary>
    ''' Never assigned in this class, so it must be set before ConstructLDBMWHash,
    ''' AddServerMWToLDBMW or DeleteEntryFromLDBMW runs.
    ''' </summary>
    Public Shared mobjLDBMWCollection As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public Shared mobjServerMWCollection As ZALRORO.LocalMarketWatch.MarketWatchCollection
    ''' <summary>
    ''' These three hold the object most recently built by FillMarketWatchField,
    ''' FillMarketWatchToken and FillMarketWatch, and the caller reads each one before the next Fill
    ''' call replaces it.
    ''' </summary>
    Private mobjMWField As ZALRORO.LocalMarketWatch.MarketWatchField
    Private mobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken
    Private mobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch
    Private mobjMWFields As New ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
    Private mobjMWTokens As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
    
        ''' <summary>
        ''' Set from the requested ID before parsing, and stamped as MarketWatchId on every field
        ''' and token, so child rows follow the requested ID rather than any ID in the reply.
        ''' </summary>
        Private mintCurrentMarketWatchId As Integer



#End Region

    'This enumerator is for tokens in @MarketWatchTokens
    Enum MWToken
        ''' <summary>
        ''' Zero-based positions of the pipe-separated values in one token record, so MWTId reads
        ''' index 0 and MWTMwZalvitroToken reads index 7; a record with fewer than 8 values fails in
        ''' FillMarketWatchToken.
        ''' </summary>
        MWTId
        MWTRowNo
        MWFLegId
        MWTExId
        MWTSegmentId
        MWTToken
        MWTMwNseToken
        MWTMwZalvitroToken
    End Enum

    'This enumerator is for Fields in GetMarketWatches
    Enum FIELDS
        ''' <summary>
        ''' Positions 0 to 8 in the watch record, so the record needs at least 9 pipe-separated
        ''' values.
        ''' </summary>
        ID
        USID
        Name
        SegmentId
        Format
        NoOfLegs
        SortType
        SortFrequency
        Field4
    End Enum

    'This enumerator is for Fields in MarketWatchField
    Public Enum MWFIELDS
        ''' <summary>
        ''' Positions in one field record: FieldId is index 1 and LegId index 2, even though
        ''' FillMarketWatchField assigns LegId first.
        ''' </summary>
        MWFId
        MWFFieldId
        MWFLegId
        MWFFormulaId
        MWFSortSequence
        MWFSortOrder
        MWFPosition
        MWFField3
    End Enum

    Public Enum MWTables
        MWTable
        MWFieldTable
        MWTokenTable
    End Enum

    'To fill datatable with marketwatches
    Public Function GetMarketWatches(ByVal pobjCollection As ZALRORO.LocalMarketWatch.MarketWatchCollection) As DataTable

        ' A null collection gives Nothing, not an empty table, so callers must check for it.
        If pobjCollection Is Nothing Then
            Return Nothing
        End If

        Dim pobjTable As New DataTable 'Table to be populated
        Dim pobjRow As DataRow 'Object to represent a row in the table

        'Columns are added to the table

        pobjTable.Columns.Add(MarketWatchName)
        ' Columns.Add with only a name makes String columns, so Id is stored as text in the table.
        pobjTable.Columns.Add(MarketWatchID)

        Dim lobjEnum As IEnumerator = pobjCollection.GetEnumerator()

        While lobjEnum.MoveNext
            pobjRow = pobjTable.NewRow
            ' A collection item that is not a MarketWatch throws InvalidCastException here.
            Dim lobjMWObj As ZALRORO.LocalMarketWatch.MarketWatch = CType(lobjEnum.Current, ZALRORO.LocalMarketWatch.MarketWatch)
            pobjRow(MarketWatchName) = lobjMWObj.Name
            pobjRow(MarketWatchID) = lobjMWObj.Id
            pobjTable.Rows.Add(pobjRow)
        End While

        Return pobjTable
    End Function
    'Add a server marketwatch to local database
    Public Function AddServerMWToLDBMW(ByVal pintMarketWatchID As Integer, ByVal pobjGetDataFromStock As GetDataForStocks) As Boolean
        Dim pstrResult As String
        Dim lobjRecordHelper As RecordHelper 'To get token in packet form from user response

        'These lists have request key -value pairs
        Dim lstrRequestParam As New ArrayList
        Dim lstrRequestValue As New ArrayList

        Dim lblnResult As Boolean = False
        Dim lintCount As Integer = 0

        ' Fresh collections each call, so fields and tokens from an earlier migration are not
        ' written again.
        mobjMWFields = New ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
        mobjMWTokens = New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        mintCurrentMarketWatchId = pintMarketWatchID

        ' Names and values are kept in two parallel lists, so the name at position i pairs with
        ' the value at position i and each pair must be added together.
        lstrRequestParam.Add("marketwatchusid")
        lstrRequestValue.Add(gobjZALROROUtilityLoginDetails.UserLoginId)

        lstrRequestParam.Add("MWID")
        lstrRequestValue.Add(pintMarketWatchID.ToString)

        lstrRequestParam.Add(gobjZALROROUtilityConnParameters.LoginKeyName)
        lstrRequestValue.Add(gobjZALROROUtilityConnParameters.LoginKeyValue)

        lstrRequestParam.Add(gobjZALROROUtilityConnParameters.ThickClientParameter)
        lstrRequestValue.Add(gobjZALROROUtilityConnParameters.ThickClientValue)

        Try

            'Send the Request to server and get the result
            pstrResult = pobjGetDataFromStock.GetDataFromServer("/MigrateMarketWatchToLocal", lstrRequestParam.ToArray(GetType(String)), lstrRequestValue.ToArray(GetType(String)), False, Nothing)

            ' The first field of the first record is the status; on failure its second field is
            ' shown to the user as the message.
            lobjRecordHelper = New RecordHelper(pstrResult)

            If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then

                ' The first two characters are dropped before splitting on '$', so the sections
                ' are taken from what follows them.
                pstrResult = pstrResult.Remove(0, 2)
                'First record $0$ contains marketwatch details
                'Second record $0$ contains marketwatch fields
                'Third record $0$ contains marketwatch tokens
                Dim DelimterPipe() As Char = {"|"c}
                Dim DelimterTilda() As Char = {"~"c}
                Dim DelimterDollar() As Char = {"$"c}
                ' Section 0 is the watch, 1 the fields and 2 the tokens. A reply with fewer than
                ' three sections raises IndexOutOfRangeException, which the Catch logs before
                ' returning False, and nothing has been written yet at that point.
                Dim strMWArray() As String = pstrResult.Split(DelimterDollar)

                'Code to fill the marketswatch information
                If Not (IsNothing(strMWArray(0))) Then
                    If strMWArray(0).Trim.Length > 0 Then
                        ' Drops the first character of the section, e.g. "#12|Name|..." becomes
                        ' "12|Name|...", and then splits it into values on '|'.
                        strMWArray(0) = Microsoft.VisualBasic.Right(strMWArray(0), strMWArray(0).ToString.Length - 1)
                        Dim strFields() As String = strMWArray(0).Split(DelimterPipe)
                        FillMarketWatch(strFields)
                    End If
                End If

                'Code to fill the marketswatch column information
                If Not (IsNothing(strMWArray(1))) Then
                    If strMWArray(1).Trim.Length > 0 Then
                        strMWArray(1) = Microsoft.VisualBasic.Right(strMWArray(1), strMWArray(1).ToString.Length - 1)
                        ' Records are separated by '~' and their values by '|'.
                        Dim strColumns() As String = strMWArray(1).Split(DelimterTilda)
                        For lintLoopCounter As Integer = 0 To strColumns.Length - 1
                            Dim strColumnDetails() As String = strColumns(lintLoopCounter).Split(DelimterPipe)
                            ' FillMarketWatchField must run before the Add, because the Add takes
                            ' the object it leaves in mobjMWField.
                            FillMarketWatchField(strColumnDetails)
                            mobjMWFields.Add(mobjMWField)

                        Next
                    End If
                End If

                'Code to fill the marketswatch token information
                If Not (IsNothing(strMWArray(2))) Then
                    ' A blank token section leaves mobjMWTokens empty, which is still passed to
                    ' AddTokens below.
                    If strMWArray(2).Trim.Length > 0 Then
                        strMWArray(2) = Microsoft.VisualBasic.Right(strMWArray(2), strMWArray(2).ToString.Length - 1)
                        Dim strTokens() As String = strMWArray(2).Split(DelimterTilda)
                        For lintLoopCounter As Integer = 0 To strTokens.Length - 1
                            Dim strTokensDetails() As String = strTokens(lintLoopCounter).Split(DelimterPipe)
                            FillMarketWatchToken(strTokensDetails)
                            mobjMWTokens.Add(mobjMWToken)
                        Next
                    End If
                End If

                ' Writes go in the order watch, fields, tokens, and only after every record has
                ' parsed, so a parse error writes nothing to the database.
                If Not (IsNothing(mobjMarketWatch)) Then
                    ZALRORO.LocalMarketWatch.MarketWatch.AddMarketWatch(gobjSQLLiteUserScreenFieldsCon, mobjMarketWatch)
                End If
                If Not (IsNothing(mobjMWFields)) Then
                    ZALRORO.LocalMarketWatch.MarketWatchField.AddFields(gobjSQLLiteUserScreenFieldsCon, mobjMWFields, True)
                End If
                If Not (IsNothing(mobjMWTokens)) Then
                    ZALRORO.LocalMarketWatch.MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokens)
                End If

                If Not (IsNothing(mobjMarketWatch)) Then
                    ' The in-memory caches are updated only after the database writes. A watch Id
                    ' already present in mobjLDBMWHash makes Add throw, so the call returns False
                    ' even though the rows were written.
                    mobjLDBMWCollection.Add(mobjMarketWatch)
                End If

                If Not (IsNothing(mobjMarketWatch)) Then
                    mobjLDBMWHash.Add(mobjMarketWatch.Id, mobjMarketWatch)
                End If

                Return True
            Else

                ' The text in the second field of the failure record becomes the dialog message.
                CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), "", "ServerMW Convertion. ", CommonDialog.CustomDialogIcons.Error)
                Return False
            End If

        Catch Ex As Exception

            Logger.WriteLog("There was some error in AddServerMWToLDBMW " & Ex.Message)
            Return False

        End Try
        Return False


    End Function

    'Fills marketwatch class using marketwatch array
    Private Function FillMarketWatch(ByVal pStrMWArray As String()) As Boolean

        ' Each value is trimmed and compared with "NULL" without regard to case, so " null "
        ' leaves that property at its default. Any other value goes through CInt, and a
        ' non-numeric value throws.
        Try
            mobjMarketWatch = New ZALRORO.LocalMarketWatch.MarketWatch()

            If pStrMWArray(FIELDS.ID).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Id = CInt(pStrMWArray(FIELDS.ID))
            If pStrMWArray(FIELDS.USID).Trim.ToUpper <> "NULL" Then mobjMarketWatch.UserId = CInt(pStrMWArray(FIELDS.USID))
            If pStrMWArray(FIELDS.Name).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Name = pStrMWArray(FIELDS.Name)
            If pStrMWArray(FIELDS.SegmentId).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SegmentId = CInt(pStrMWArray(FIELDS.SegmentId))
            If pStrMWArray(FIELDS.Format).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Format = CInt(pStrMWArray(FIELDS.Format))
            If pStrMWArray(FIELDS.NoOfLegs).Trim.ToUpper <> "NULL" Then mobjMarketWatch.NoOfLegs = CInt(pStrMWArray(FIELDS.NoOfLegs))
            If pStrMWArray(FIELDS.SortType).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SortType = CInt(pStrMWArray(FIELDS.SortType))
            If pStrMWArray(FIELDS.SortFrequency).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SortFrequency = CInt(pStrMWArray(FIELDS.SortFrequency))
            If pStrMWArray(FIELDS.Field4).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Field4 = pStrMWArray(FIELDS.Field4)
            Return True

        Catch Ex As Exception
            ' Rethrows with the original kept as the inner exception, and AddServerMWToLDBMW's
            ' Catch turns it into a logged False.
            Throw New Exception(Ex.Message & vbCrLf & "Error in FillColumns: Error is ", Ex)
        End Try

    End Function

    'Fills marketwatchField class using marketwatchField array
    Private Function FillMarketWatchField(ByVal pStrMWArray As String()) As Boolean
        Try
            mobjMWField = New ZALRORO.LocalMarketWatch.MarketWatchField()
            ' The owner ID comes from the current request, not from the record.
            mobjMWField.MarketWatchId = mintCurrentMarketWatchId
            If pStrMWArray(MWFIELDS.MWFId).Trim.ToUpper <> "NULL" Then mobjMWField.Id = CInt(pStrMWArray(MWFIELDS.MWFId))
            If pStrMWArray(MWFIELDS.MWFLegId).Trim.ToUpper <> "NULL" Then mobjMWField.LegId = CInt(pStrMWArray(MWFIELDS.MWFLegId))
            If pStrMWArray(MWFIELDS.MWFFieldId).Trim.ToUpper <> "NULL" Then mobjMWField.FieldId = CInt(pStrMWArray(MWFIELDS.MWFFieldId))
            If pStrMWArray(MWFIELDS.MWFFormulaId).Trim.ToUpper <> "NULL" Then mobjMWField.FormulaID = CInt(pStrMWArray(MWFIELDS.MWFFormulaId))
            If pStrMWArray(MWFIELDS.MWFSortSequence).Trim.ToUpper <> "NULL" Then mobjMWField.SortSequence = CInt(pStrMWArray(MWFIELDS.MWFSortSequence))
            If pStrMWArray(MWFIELDS.MWFSortOrder).Trim.ToUpper <> "NULL" Then mobjMWField.SortOrder = CInt(pStrMWArray(MWFIELDS.MWFSortOrder))
            If pStrMWArray(MWFIELDS.MWFPosition).Trim.ToUpper <> "NULL" Then mobjMWField.Position = CInt(pStrMWArray(MWFIELDS.MWFPosition))
            If pStrMWArray(MWFIELDS.MWFField3).Trim.ToUpper <> "NULL" Then mobjMWField.Field3 = pStrMWArray(MWFIELDS.MWFField3)
            Return True

        Catch Ex As Exception
            Throw New Exception(Ex.Message & vbCrLf & "Error in FillColumns: Error is ", Ex)
        End Try
    End Function

    'Fills marketwatchToken class using marketwatchToken array
    Private Function FillMarketWatchToken(ByVal pStrMWArray As String()) As Boolean
        ' Uses the same NULL-skipping and CInt rules as FillMarketWatch, and expects at least 8
        ' values per record.
        Try
            mobjMWToken = New ZALRORO.LocalMarketWatch.MarketWatchToken()
            mobjMWToken.MarketWatchId = mintCurrentMarketWatchId

            If pStrMWArray(MWToken.MWTId).Trim.ToUpper <> "NULL" Then mobjMWToken.Id = CInt(pStrMWArray(MWToken.MWTId))
            If pStrMWArray(MWToken.MWTRowNo).Trim.ToUpper <> "NULL" Then mobjMWToken.RowNumber = CInt(pStrMWArray(MWToken.MWTRowNo))
            If pStrMWArray(MWToken.MWFLegId).Trim.ToUpper <> "NULL" Then mobjMWToken.LegId = CInt(pStrMWArray(MWToken.MWFLegId))
            If pStrMWArray(MWToken.MWTExId).Trim.ToUpper <> "NULL" Then mobjMWToken.ExchangeId = CInt(pStrMWArray(MWToken.MWTExId))
            If pStrMWArray(MWToken.MWTSegmentId).Trim.ToUpper <> "NULL" Then mobjMWToken.SegmentId = CInt(pStrMWArray(MWToken.MWTSegmentId))
            If pStrMWArray(MWToken.MWTToken).Trim.ToUpper <> "NULL" Then mobjMWToken.Token = CInt(pStrMWArray(MWToken.MWTToken))
            If pStrMWArray(MWToken.MWTMwNseToken).Trim.ToUpper <> "NULL" Then mobjMWToken.NSETOKEN = CInt(pStrMWArray(MWToken.MWTMwNseToken))
            ' The value at the MWTMwZalvitroToken position is stored in the BSETOKEN property.
            If pStrMWArray(MWToken.MWTMwZalvitroToken).Trim.ToUpper <> "NULL" Then mobjMWToken.BSETOKEN = CInt(pStrMWArray(MWToken.MWTMwZalvitroToken))
            Return True

        Catch Ex As Exception
            Throw New Exception(Ex.Message & vbCrLf & "Error in FillColumns: Error is ", Ex)
        End Try
    End Function
    'Construct an hash table from the serverside marketwatch collection
    Public Sub ConstructServerMWHash()

        ' mobjServerMWCollection must already be set. The hash is replaced rather than cleared,
        ' and a duplicate Id throws partway, leaving a partly filled hash.
        Dim lobjEnum As IEnumerator = mobjServerMWCollection.GetEnumerator

        mobjServerMWHash = New Hashtable

        While lobjEnum.MoveNext
            Dim lobjMWObj As ZALRORO.LocalMarketWatch.MarketWatch

            lobjMWObj = CType(lobjEnum.Current, ZALRORO.LocalMarketWatch.MarketWatch)

            mobjServerMWHash.Add(lobjMWObj.Id, lobjMWObj)

        End While


    End Sub

    'Construct an hash table from the zalroro marketwatch collection
    Public Sub ConstructLDBMWHash()

        ' Same rebuild as the server hash, and it must run before CompareMarketWatchID or any add
        ' or delete touches mobjLDBMWHash.
        Dim lobjEnum As IEnumerator = mobjLDBMWCollection.GetEnumerator

        mobjLDBMWHash = New Hashtable
        While lobjEnum.MoveNext
            Dim lobjMWObj As ZALRORO.LocalMarketWatch.MarketWatch

            lobjMWObj = CType(lobjEnum.Current, ZALRORO.LocalMarketWatch.MarketWatch)

            mobjLDBMWHash.Add(lobjMWObj.Id, lobjMWObj)

        End While



    End Sub

    'Delete a marketwatch from local database
    Public Sub DeleteEntryFromLDBMW(ByVal pobjMarketWatchID As Integer)

        ' Tokens and fields are deleted before the watch row, so child rows go first.
        ZALRORO.LocalMarketWatch.MarketWatchToken.DeleteTokens(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)

        ZALRORO.LocalMarketWatch.MarketWatchField.DeleteFields(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)

        ZALRORO.LocalMarketWatch.MarketWatch.DeleteMarketWatch(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)

        mobjLDBMWCollection.Remove(pobjMarketWatchID)

        ' Hashtable.Remove does nothing when the key is absent, so deleting an uncached Id does
        ' not throw here.
        mobjLDBMWHash.Remove(pobjMarketWatchID)

        ' Raised after the database and both caches are updated, so handlers already see the watch
        ' as gone.
        RaiseEvent MWDeleted(pobjMarketWatchID)

    End Sub

    Public Function CompareMarketWatchID(ByVal pintServerMarketID As Integer) As Boolean

        ' True only when ConstructLDBMWHash or a later add has put this Id in the local hash. If
        ' the hash was never built, this line throws NullReferenceException.
        If Not mobjLDBMWHash.ContainsKey(pintServerMarketID) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Raised only by DeleteEntryFromLDBMW, and it carries the deleted ID.
    ''' </summary>
    Public Event MWDeleted(ByVal pintMarketWatchId As Integer)


End Class
