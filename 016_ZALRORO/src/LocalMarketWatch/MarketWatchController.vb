' Manages one user's market watch. It loads the watch record, its saved field layout, the user's
' formulas and its tokens through a SQLite connection, and it saves, edits and deletes them. The
' constructor loads this state, then GenerateMWFieldList merges the screen field definitions with
' the saved fields into one per-leg field list, and FillRowWiseTokens lays the tokens out as a
' rows-by-legs grid. AddMarketWatch and EditMarketWatch merge any selected formulas into that list
' and copy the watch id onto each field before writing fields and tokens. The id given to the
' constructor sets the mode: zero means a new watch and a positive value means an existing one.
Imports Utilities
Imports Constants
Imports System.Reflection
Imports Finisar.SQLite
Imports Infrastructure

Namespace LocalMarketWatch
Public Class MarketWatchController
#Region "Private Variables"
    Private mlngUsId As Long
    ''' <summary>
    ''' Zero marks a new market watch. AddMarketWatch runs only at zero, while EditMarketWatch,
    ''' DeleteMarketWatchToken and the constructor's loading run only above zero.
    ''' </summary>
    Private mintMarketWatchId As Integer

    ''' <summary>
    ''' When Nothing is passed and the user id is positive, the constructor hands this field to
    ''' LocalDbUtility.OpenUserSpecificDatabase before loading anything.
    ''' </summary>
    Private mobjConnection As SQLiteConnection
    Private mobjMarketWatch As MarketWatch
    Private mobjMarketWatchColl As MarketWatchCollection

    Private mobjMWActualFields As MarketWatchFieldsCollection 'This collection is selected fields which are saved in DB.
    Private mobjMWSelectedFormulas As MarketWatchFieldsCollection 'This collection contains the newly selected formula
    Private mobjUserFormulas As ArrayList 'This collection is used to display all users formulas
    ''' <summary>
    ''' Rebuilt by GenerateMWFieldList with one entry per leg for each screen field whose ExchangeId
    ''' is 0. Selected formulas are appended to it before saving.
    ''' </summary>
    Private mobjMWFields As MarketWatchFieldsCollection  ' This is a full list of mwfields
    Private mobjMWTokens As MarketWatchTokensCollection
    ''' <summary>
    ''' Jagged array indexed as (row)(leg). It starts as one empty row, is rebuilt by
    ''' FillRowWiseTokens and is set to Nothing when the controller's own watch is deleted.
    ''' </summary>
    Private mobjMWTokensRowWise(0)() As MarketWatchToken
    ''' <summary>
    ''' Holds the screen field definitions for the arbitrage market watch screen, while mobjFormulas
    ''' holds those for the formula list screen.
    ''' </summary>
    Private mobjScreens As ZALRORO.LocalDb.Screen
    Private mobjFormulas As ZALRORO.LocalDb.Screen
    Private mobjScreensConn As SQLiteConnection
    Private mobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails

    Private APPLICATION_STARTUP_PATH As String
    Private lstrTemp() As String
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The optional id defaults to 0, which builds the controller for a new, unsaved market watch.
    ''' </summary>
    Sub New(ByVal plngUserId As Long, ByVal pobjConnection As SQLiteConnection, Optional ByVal pintMarketWatchId As Integer = 0)
        mlngUsId = plngUserId
        mobjConnection = pobjConnection
        mintMarketWatchId = pintMarketWatchId
        mobjUtilityLoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance

        ' Both screen definitions are built before the connection check below, so they receive the
        ' connection exactly as it was passed in.
        mobjScreens = New LocalDb.Screen(mlngUsId, ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH, mobjScreensConn, mobjConnection)
        mobjFormulas = New LocalDb.Screen(mlngUsId, ScreenConstants.SCREEN_LIST_FORMULA, mobjScreensConn, mobjConnection)

        If mobjConnection Is Nothing AndAlso mlngUsId > 0 Then
            Utilities.LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUsId, General.DATABASE_USER_SCREEN_FIELDS, False)
        End If
        ' The list of all market watches is read whether or not a single watch is loaded.
        mobjMarketWatchColl = MarketWatch.GetMarketWatches(mobjConnection, -1)

        ' The saved record, fields, formulas and tokens are loaded only when a connection exists,
        ' the user id is positive and the watch id is positive. Otherwise mobjMWActualFields,
        ' mobjUserFormulas and mobjMWTokens stay Nothing.
        If Not mobjConnection Is Nothing AndAlso mlngUsId > 0 AndAlso mintMarketWatchId > 0 Then
            mobjMarketWatch = MarketWatch.GetMarketWatch(mobjConnection, mintMarketWatchId)
            ' Saved field rows are read together with this screen's field hash.
            mobjMWActualFields = MarketWatchField.GetFields(mobjConnection, mintMarketWatchId, mobjScreens.ScreenFieldsHash)

            Dim objFormulaLocal As FormulaLocal = New FormulaLocal(mobjConnection, mobjUtilityLoginDetails.UserId)
            ' Formulas are looked up by the logged-in user's back-office id, not by plngUserId.
            mobjUserFormulas = FormulaLocal.GetFormulas(mobjConnection, mobjUtilityLoginDetails.UserBackOfficeId)

            mobjMWTokens = MarketWatchToken.GetTokens(mobjConnection, mintMarketWatchId)
            ' Runs after both the record and the tokens are loaded, because the grid width comes
            ' from NoOfLegs.
            FillRowWiseTokens()
        End If

        ' A new watch gets an empty MarketWatch object so that GenerateMWFieldList has one to
        ' read. With a positive id whose loading was skipped, mobjMarketWatch stays Nothing and no
        ' field list is built.
        If mintMarketWatchId = 0 Then
            mobjMarketWatch = New MarketWatch
        End If

        ' Runs last because it reads NoOfLegs and the saved fields loaded above.
        GenerateMWFieldList() 'populate full list of Fields
    End Sub
#End Region

#Region "Read only public properities"
    Public Property MarketWatchCollection() As MarketWatchCollection
        Get
            Return mobjMarketWatchColl
        End Get
        Set(ByVal value As MarketWatchCollection)
            mobjMarketWatchColl = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing after DeleteMarketWatch removes the controller's own watch.
    ''' </summary>
    Public ReadOnly Property MarketWatch() As MarketWatch
        Get
            Return mobjMarketWatch
        End Get
    End Property

    Public ReadOnly Property MarketWatchFields() As MarketWatchFieldsCollection
        Get
            Return mobjMWFields
        End Get
    End Property

    ''' <summary>
    ''' Nothing for a new watch, because saved fields are loaded only for a positive id.
    ''' </summary>
    Public ReadOnly Property MarketWatchSelectedFields() As MarketWatchFieldsCollection
        Get
            Return mobjMWActualFields
        End Get
    End Property

    Public Property MarketWatchSelectedFormulas() As MarketWatchFieldsCollection
        Get
            Return mobjMWSelectedFormulas
        End Get
        Set(ByVal value As MarketWatchFieldsCollection)
            mobjMWSelectedFormulas = value
        End Set
    End Property

    Public Property MarketWatchUserFormulas() As ArrayList
        Get
            Return mobjUserFormulas
        End Get
        Set(ByVal value As ArrayList)
            mobjUserFormulas = value
        End Set
    End Property

    Public Property MarketWatchTokens() As MarketWatchTokensCollection
        Get
            Return mobjMWTokens
        End Get
        Set(ByVal value As MarketWatchTokensCollection)
            mobjMWTokens = value
        End Set
    End Property

    Public ReadOnly Property ScreenFieldsHash() As Hashtable
        Get
            Return mobjScreens.ScreenFieldsHash
        End Get
    End Property

    Public ReadOnly Property FormulaScreenFieldsHash() As Hashtable
        Get
            Return mobjFormulas.ScreenFieldsHash
        End Get
    End Property

    Public ReadOnly Property ScreenFieldsArray() As ArrayList
        Get
            Return mobjScreens.ScreenFieldsArray
        End Get
    End Property

    ''' <summary>
    ''' Each row has NoOfLegs slots. Slots with no token are Nothing.
    ''' </summary>
    Public ReadOnly Property MWTokensRowWise() As MarketWatchToken()()
        Get
            Return mobjMWTokensRowWise
        End Get
    End Property
#End Region

#Region "Member functions"
    ''' <summary>
    ''' Works only for a new watch (id 0). It inserts the record, merges formulas into the field
    ''' list, copies the id onto the fields, writes only the selected fields, then writes the
    ''' tokens. It returns False at the first step that fails.
    ''' </summary>
    Public Function AddMarketWatch() As Boolean
        If mintMarketWatchId = 0 Then
            If MarketWatch.AddMarketWatch(mobjConnection, mobjMarketWatch) Then
                ADDFormulaANDFields()
                ' Runs after the formula merge so that the merged formula fields receive the watch
                ' id too.
                SetMWIdToFields()
                If MarketWatchField.AddFields(mobjConnection, GetSelectedMWFields, True) Then
                    ' Having no tokens at all still counts as success.
                    If mobjMWTokens Is Nothing Then
                        Return True
                    Else
                        If MarketWatchToken.AddTokens(mobjConnection, mobjMWTokens) Then
                            Return True
                        End If
                    End If
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Each formula is appended once and is never replaced. mobjMWFields must already
    ''' exist when formulas are selected.
    ''' </summary>
    Private Sub ADDFormulaANDFields()
        ' Matching uses object identity (Is). A formula whose contents equal an existing field but
        ' which is a different instance is appended again. For example, if two formulas are
        ' selected and one is the same object already in the list, only one is appended.
        If Not mobjMWSelectedFormulas Is Nothing AndAlso mobjMWSelectedFormulas.Count > 0 Then
            For i As Integer = 0 To mobjMWSelectedFormulas.Count - 1
                Dim blnFound As Boolean = False
                For Each objExisting As MarketWatchField In mobjMWFields
                    If objExisting Is mobjMWSelectedFormulas.Item(i) Then
                        blnFound = True
                        Exit For
                    End If
                Next
                If Not blnFound Then mobjMWFields.Add(mobjMWSelectedFormulas.Item(i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works only for a saved watch. Unlike AddMarketWatch, it writes the whole field list,
    ''' selected or not. Tokens are always passed to EditTokens, even when the collection is
    ''' Nothing.
    ''' </summary>
    Public Function EditMarketWatch() As Boolean
        If mintMarketWatchId > 0 Then
            If MarketWatch.EditMarketWatch(mobjConnection, mobjMarketWatch) Then
                ADDFormulaANDFields()
                SetMWIdToFields()
                If MarketWatchField.EditFields(mobjConnection, mobjMWFields) Then
                    If MarketWatchToken.EditTokens(mobjConnection, mobjMWTokens) Then
                        Return True
                    End If
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Uses the id argument rather than the controller's own id, and the cached row grid is not
    ''' rebuilt afterwards.
    ''' </summary>
    Public Function ShuffleRows(ByVal pintMarketWatchID As Integer, ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer) As Boolean
        If pintMarketWatchID > 0 Then
            Return MarketWatchToken.UpdateRow(mobjConnection, pintMarketWatchID, pintOldPosition, pintNewPosition)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes the saved-field collection loaded by the constructor, not the merged list in
    ''' mobjMWFields.
    ''' </summary>
    Public Function SaveMarketWatchSelectedFields() As Boolean
        Return MarketWatchField.EditFields(mobjConnection, mobjMWActualFields)
    End Function

    ''' <summary>
    ''' Returns the result of the edit itself. Any exception during the edit or the reload that
    ''' follows returns False.
    ''' </summary>
    Public Function SaveMarketWatchTokens() As Boolean
        Dim blnTokensEdited As Boolean = False
        Try
            blnTokensEdited = MarketWatchToken.EditTokens(mobjConnection, mobjMWTokens)
            ' Reloads using the controller's own id, so the cached tokens match what is now
            ' stored.
            mobjMWTokens = MarketWatchToken.GetTokens(mobjConnection, mintMarketWatchId)
            ' Builds a new field list from the screen and saved fields, so unsaved selection
            ' changes in the previous list are lost.
            GenerateMWFieldList()

            ' Rebuilt after the reload so that the grid never refers to tokens that were just
            ' removed.
            FillRowWiseTokens() 'refresh the array as tokens may have been deleted

            Return blnTokensEdited
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A positive argument takes priority over the controller's id. For example, with a controller
    ''' id of 5, calling with 8 deletes watch 8 and keeps the cached state of watch 5.
    ''' </summary>
    Public Function DeleteMarketWatch(Optional ByVal pintMarketWatchId As Integer = 0) As Boolean
        Dim intMarketWatchId As Integer = 0
        If pintMarketWatchId > 0 Then
            intMarketWatchId = pintMarketWatchId
        Else
            intMarketWatchId = mintMarketWatchId
        End If

        If intMarketWatchId > 0 Then
            Try
                ' Tokens and fields are removed before the watch record. The return values of
                ' these three calls are ignored, so only an exception yields False.
                MarketWatchToken.DeleteTokens(mobjConnection, intMarketWatchId)
                MarketWatchField.DeleteFields(mobjConnection, intMarketWatchId)
                MarketWatch.DeleteMarketWatch(mobjConnection, intMarketWatchId)
                ' This clears the cached state only when the deleted id is the controller's own.
                If mintMarketWatchId > 0 AndAlso intMarketWatchId = mintMarketWatchId Then 'only if there is a marketwatchid we will clear the object and token, fields collections
                    mobjMWTokens = Nothing
                    mobjMWTokensRowWise = Nothing
                    mobjMWActualFields = Nothing
                    mobjMWFields = Nothing
                    mobjMarketWatch = Nothing
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Deletes from the controller's own watch. The cached token collection and grid are left
    ''' unchanged.
    ''' </summary>
    Public Function DeleteMarketWatchToken(ByVal pintToken As Integer) As Boolean
        If mintMarketWatchId > 0 Then
            Return MarketWatchToken.DeleteToken(mobjConnection, mintMarketWatchId, pintToken)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Uses the id argument. The cached grid is not rebuilt afterwards.
    ''' </summary>
    Public Function DeleteMarketWatchRow(ByVal pintMarketWatchID As Integer, ByVal pintRowNo As Integer) As Boolean
        If pintMarketWatchID > 0 Then
            Return MarketWatchToken.DeleteRow(mobjConnection, pintMarketWatchID, pintRowNo)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the selected, non-Nothing entries of mobjMWFields as the same object references, in
    ''' list order.
    ''' </summary>
    Private Function GetSelectedMWFields() As MarketWatchFieldsCollection
        Dim mobjMWFieldColl As MarketWatchFieldsCollection
        Dim objField As MarketWatchField
        mobjMWFieldColl = New MarketWatchFieldsCollection
        Try
            For Each objField In mobjMWFields
                If Not objField Is Nothing AndAlso objField.Selected Then mobjMWFieldColl.Add(objField)
            Next
            Return mobjMWFieldColl
        Catch ex As Exception
            Throw
        End Try
        ' Not reached, because an exception is passed on to the caller.
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the list leg by leg. For example, 2 legs and 3 qualifying screen fields give 6
    ''' entries: all of leg 0 first, then leg 1. A saved field is marked selected and refreshed from
    ''' the current screen definition; a field with no saved row is built fresh.
    ''' </summary>
    Public Sub GenerateMWFieldList()
        ' Without screen fields or a MarketWatch object, the previous list is kept unchanged.
        If Not mobjScreens.ScreenFieldsArray Is Nothing AndAlso Not mobjMarketWatch Is Nothing Then
            mobjMWFields = New MarketWatchFieldsCollection

            For i As Integer = 0 To mobjMarketWatch.NoOfLegs - 1
                For Each objField As LocalDb.Screen.ScreenField In mobjScreens.ScreenFieldsArray
                    ' Screen fields that carry a non-zero ExchangeId are left out of the list.
                    If objField Is Nothing OrElse objField.ExchangeId <> 0 Then
                        Continue For
                    End If
                    Dim objMWField As MarketWatchField = Nothing
                    'If the formulas are added then there will be no marketwatch fields into Db. So the collection will be Nothing here.
                    If Not mobjMWActualFields Is Nothing Then
                        ' The lookup key is the leg index plus the screen field id.
                        objMWField = mobjMWActualFields.MarketWatchField(i, objField.SFId) 'if Db does not have some entry then objMWField will be nothing
                        If Not objMWField Is Nothing Then 'In Db we had marketwatchfields
                            objMWField.Selected = True
                            objMWField.Removeable = objField.IsRemovable
                            objMWField.Name = objField.Name
                            objMWField.DisplayName = objField.DisplayName
                            objMWField.FormatInfo = objField.FormatInfo
                            objMWField.DefaultField = objField.IsDefault
                            objMWField.ExchangeId = objField.ExchangeId
                            objMWField.MarketWatchType = objField.MarketWatchType
                        End If
                    End If
                    If objMWField Is Nothing Then 'Build the marketwatch field from objField. This will come to play only when someone adds a field in existing marketwatch.
                        objMWField = MarketWatchField.GetMWFieldObject(objField, i)
                        If Not objMWField Is Nothing Then
                            ' For a new watch, fresh fields keep whatever Selected value
                            ' GetMWFieldObject gave them.
                            If mintMarketWatchId > 0 Then 'If this is a saved existing MW then dont select these newly found fields
                                objMWField.Selected = False
                            End If
                        End If
                    End If

                    ' The entry may be Nothing if GetMWFieldObject returns Nothing.
                    ' GetSelectedMWFields skips such entries.
                    mobjMWFields.Add(objMWField)
                Next objField
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Turns formula screen fields into selected market watch fields on leg 0. The width is also
    ''' stored as text in Field3.
    ''' </summary>
    Private Shared Function GenerateMWFormulaList(ByVal pobjMWFormulaFieldColl As ArrayList) As MarketWatchFieldsCollection
        Dim objColl As New MarketWatchFieldsCollection
        Dim objMWField As MarketWatchField
        For i As Integer = 0 To pobjMWFormulaFieldColl.Count - 1
            objMWField = New MarketWatchField
            objMWField.LegId = 0
            objMWField.Id = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).SFId
            objMWField.Width = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).Width
            objMWField.Field3 = CStr(CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).Width)
            objMWField.Position = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).Position

            objMWField.Name = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).Name
            objMWField.MarketWatchType = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).MarketWatchType
            objMWField.DisplayName = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).DisplayName
            objMWField.FormatInfo = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).FormatInfo
            objMWField.Removeable = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).IsRemovable
            objMWField.DefaultField = CType(pobjMWFormulaFieldColl.Item(i), LocalDb.Screen.ScreenField).IsDefault
            objMWField.Selected = 1

            objColl.Add(objMWField)
        Next
        Return objColl
    End Function

    ''' <summary>
    ''' Copies the watch id onto each field in the list. Any exception ends the loop silently, so
    ''' fields after that point keep their earlier id.
    ''' </summary>
    Private Sub SetMWIdToFields()
        Try
            If Not mobjMWFields Is Nothing AndAlso mobjMWFields.Count > 0 Then
                For Each objField As MarketWatchField In mobjMWFields
                    objField.MarketWatchId = mobjMarketWatch.Id
                Next objField
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Places each token at its RowNumber and LegId in a grid sized from the token count and
    ''' NoOfLegs. It does nothing when either the tokens or the watch object is Nothing.
    ''' </summary>
    Private Sub FillRowWiseTokens()
        Dim intCount As Integer, lintRow As Integer
        If Not mobjMWTokens Is Nothing AndAlso Not mobjMarketWatch Is Nothing Then
            ' The token count divided by NoOfLegs gives the row count, so NoOfLegs must be above
            ' zero. The division yields a Double that is rounded up to the Integer. For example, 6
            ' tokens over 2 legs give 3 rows of 2 slots each.
            intCount = CInt(Math.Ceiling(mobjMWTokens.Count / mobjMarketWatch.NoOfLegs))
            Dim RowData() As MarketWatchToken

            Try
                ' With no tokens, the array is reset to one empty row slot. Otherwise
                ' ReDim without Preserve drops all earlier rows.
                If intCount > 0 Then
                    ReDim mobjMWTokensRowWise(intCount - 1)
                Else
                    ReDim mobjMWTokensRowWise(0)
                End If

                For lintRow = 0 To intCount - 1
                    ' Each row gets its own new array, so slots with no token stay Nothing.
                    ReDim RowData(mobjMarketWatch.NoOfLegs - 1)
                    mobjMWTokensRowWise(lintRow) = RowData
                Next

                For Each objToken As MarketWatchToken In mobjMWTokens
                    ' RowNumber and LegId are used as zero-based indexes, so each must be below
                    ' the row count and NoOfLegs. A token outside that range is skipped, and the
                    ' remaining tokens are still placed.
                    Try
                        mobjMWTokensRowWise(objToken.RowNumber)(objToken.LegId) = objToken
                    Catch exToken As Exception
                    End Try

                Next
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region
End Class

End Namespace
