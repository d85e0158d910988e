' Builds the pipe- and tilde-delimited text that a multi-leg market watch grid paints from locally
' stored tokens, and adds scrips picked in a search form either to the local store or through a
' server call. A search result enters through ReceiveSelectedScript and goes to AddSearchedScrips.
' In local or temporary mode that method stores new tokens in the controller, saves them, and
' serializes them with GetAddedTokensForLocal, which uses Get61MessageFromLocal and GetTokenInfo.
' Otherwise it posts to the server. Both paths pass the result to the helper's AddRow.
' mobjSearchedScript is shared between the add methods and holds the scrip being processed, so it
' must be set before SendInfoOnAddRowFromSearchScript(New) runs.
#Region "Imports"

Imports System.Text
Imports Utilities
Imports Infrastructure
Imports GUI.clsAll.enmTransactionType
Imports MultiLegMW.MarketWatchComparer

#End Region

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm

#Region "Events to notify about addition of scrip to market watch"

#End Region

#Region "for local marketwatch DB Implementation "

    ''' <summary>
    ''' Serializes every row from pintRowNo to the end of the controller's row-wise token array in
    ''' two blocks. The first block holds one quote record per non-empty leg. The second holds one
    ''' record per row, listing each leg's token details. An exception ends the work early and
    ''' returns whatever was built up to that point.
    ''' </summary>
    Private Function GetAddedTokensForLocal(ByVal pintRowNo As Integer) As String
        Dim objStrBuilder As New System.Text.StringBuilder
        Dim lintScreenFields As Integer
        Dim lintNoOfLegs As Integer
        Dim lintRows As Integer
        Dim arrMWToken()() As ZALRORO.LocalMarketWatch.MarketWatchToken = Nothing
        Dim lintRowsForPaint As Integer
        Try
            arrMWToken = mobjMarketWatchController.MWTokensRowWise
            lintRows = arrMWToken.GetLength(0)
            ' Worked example: with 10 rows, pintRowNo 8 and 2 legs, rows 8 and 9 are painted, so
            ' this is 2 and the first header announces 4 records.
            lintRowsForPaint = mobjMarketWatchController.MWTokensRowWise.GetLength(0) - pintRowNo
            lintNoOfLegs = mobjMarketWatchController.MarketWatch.NoOfLegs
            objStrBuilder.Append("0||")
            objStrBuilder.Append(lintRowsForPaint * lintNoOfLegs)
            objStrBuilder.Append("|")

            ' Sized from the hash count but filled from the array, so the two counts are assumed
            ' equal; any unfilled slots stay 0 and sort to the front.
            Dim arrColumnsPosition(mobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer

            For lintCount As Integer = 0 To mobjMarketWatchController.ScreenFieldsArray.Count - 1
                arrColumnsPosition(lintCount) = DirectCast(mobjMarketWatchController.ScreenFieldsArray(lintCount), ZALRORO.LocalDb.Screen.ScreenField).Position
            Next

            Array.Sort(arrColumnsPosition)
            ' After sorting, the last element is the highest screen field position, which tells
            ' the grid how many columns each quote record carries.
            lintScreenFields = arrColumnsPosition(arrColumnsPosition.Length - 1)
            objStrBuilder.Append(lintScreenFields)
            objStrBuilder.Append("~")

            ' The loop runs up to lintRows inclusive, but the lintRows > lintRow test skips that
            ' final index, so it never reads past the array.
            For lintRow = pintRowNo To lintRows
                For lintLeg = 0 To lintNoOfLegs - 1
                    If lintRows > lintRow AndAlso (Not arrMWToken(lintRow)(lintLeg) Is Nothing) Then
                        objStrBuilder.Append(Get61MessageFromLocal(mobjMarketWatchController, arrMWToken(lintRow)(lintLeg)))
                        objStrBuilder.Append("~")
                    End If
                Next
            Next

            ' The second block header gives the row count and the number of fields per row.
            objStrBuilder.Append("0||")
            objStrBuilder.Append(lintRowsForPaint)
            objStrBuilder.Append("|")
            objStrBuilder.Append(5 * lintNoOfLegs) 'For local tokens tokenid,exchangeid,segmentid,rowstate,Admin
            objStrBuilder.Append("~")

            For lintRow = pintRowNo To lintRows
                If lintRows > lintRow Then
                    For lintLeg = 0 To lintNoOfLegs - 1
                        If Not arrMWToken(lintRow)(lintLeg) Is Nothing Then ''would be nothing if blank row has not yet been picked up
                            objStrBuilder.Append(GetTokenInfo(arrMWToken(lintRow)(lintLeg)))
                            ' A "|" goes between legs only, so a row's last leg ends with the
                            ' row's "~" rather than a pipe.
                            If Not lintLeg = lintNoOfLegs - 1 Then
                                objStrBuilder.Append("|")
                            End If
                        End If
                    Next
                    objStrBuilder.Append("~")
                End If
            Next

        Catch ex As Exception

        End Try
        ' Even after a caught error this returns the partial text, not an empty string.
        Return objStrBuilder.ToString
    End Function

    ''' <summary>
    ''' Packs the market watch header into 20 pipe-separated slots. Slots are filled by index rather
    ''' than by line order: legs and sort settings go in 16–18, and slot 19 stays Nothing, which
    ''' joins as an empty trailing field. Any failure returns "".
    ''' </summary>
    Private Shared Function GetMarketWatchInfo(ByRef pobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch) As String
        Dim puserinfo(19) As String
        Try
            puserinfo(0) = pobjMarketWatch.Id
            puserinfo(1) = pobjMarketWatch.UserId
            puserinfo(2) = (pobjMarketWatch.Name)
            puserinfo(3) = pobjMarketWatch.SegmentId
            puserinfo(4) = pobjMarketWatch.Format
            puserinfo(16) = pobjMarketWatch.NoOfLegs
            puserinfo(17) = pobjMarketWatch.SortType
            puserinfo(18) = pobjMarketWatch.SortFrequency

            puserinfo(5) = pobjMarketWatch.CreatedBy
            puserinfo(6) = pobjMarketWatch.CreatedAt
            puserinfo(7) = pobjMarketWatch.LastUpdatedBy
            puserinfo(8) = pobjMarketWatch.LastUpdatedAt
            puserinfo(9) = pobjMarketWatch.Field1
            puserinfo(10) = pobjMarketWatch.Field2
            puserinfo(11) = pobjMarketWatch.Field3
            puserinfo(12) = pobjMarketWatch.Field4
            puserinfo(13) = pobjMarketWatch.RowState
            puserinfo(14) = pobjMarketWatch.Type
            puserinfo(15) = pobjMarketWatch.Admin

            Return String.Join("|", puserinfo)
        Catch
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Builds a 14-field description of one grid column from a market watch field and its screen
    ''' field, with the display position passed in separately.
    ''' </summary>
    Public Shared Function GetColumnInfo(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, ByRef pobjMWField As ZALRORO.LocalMarketWatch.MarketWatchField, ByRef pobjScreenField As ZALRORO.LocalDb.Screen.ScreenField, ByVal pintPosition As Integer) As String
        Dim puserinfo(14) As String
        Try
            ' Pre-filling every slot with "" keeps each field present when it is not set below,
            ' such as the formula slots when no formula matches.
            For lintCount As Integer = 0 To puserinfo.Length - 1
                puserinfo(lintCount) = ""
            Next

            puserinfo(0) = pobjMWField.Id
            puserinfo(1) = pobjMWField.FieldId
            puserinfo(2) = pobjMWField.LegId
            puserinfo(3) = pintPosition

            ' A positive FormulaID is looked up in the user formulas by Id. A match supplies the
            ' name and formula text and marks the field Selected. With several matches the last
            ' one wins. With no match, slots 4 and 5 stay empty.
            If pobjMWField.FormulaID > 0 Then
                Dim userformulas As ArrayList = pobjMarketWatchController.MarketWatchUserFormulas
                For intCount As Integer = 0 To userformulas.Count - 1
                    If DirectCast(userformulas(intCount), MultiLegMW.FormulaData).Id = pobjMWField.FormulaID Then
                        puserinfo(4) = DirectCast(userformulas(intCount), MultiLegMW.FormulaData).FormulaName
                        puserinfo(5) = DirectCast(userformulas(intCount), MultiLegMW.FormulaData).Formula
                        pobjMWField.Selected = True
                    End If
                Next
            Else
                puserinfo(4) = pobjMWField.DisplayName
                puserinfo(5) = ""
            End If

            puserinfo(6) = pobjMWField.Field3 'Old Formula

            puserinfo(7) = pobjScreenField.Alignment
            puserinfo(8) = "0"
            puserinfo(9) = pobjScreenField.DataType
            puserinfo(10) = pobjScreenField.Position
            puserinfo(11) = pobjMWField.SortOrder
            puserinfo(12) = pobjMWField.SortSequence
            puserinfo(13) = pobjMWField.RowState

            Return String.Join("|", puserinfo)
        Catch
        End Try
        ' Reached only when the Try block throws; callers get "" instead of a partial record.
        Return ""
    End Function

    ''' <summary>
    ''' Builds one quote record for a token as a 78-slot pipe-joined string. Screen field slots
    ''' first get type-based defaults, slots 0–4 get the message header, and the scrip's static
    ''' details are then filled, limited to columns the screen actually has.
    ''' </summary>
    Public Shared Function Get61MessageFromLocal(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, ByRef pobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken, Optional ByVal pblnAddBlankRow As Boolean = False) As String
        Dim lintLastScreenField As Integer
        Dim objScreenField As ZALRORO.LocalDb.Screen.ScreenField
        Dim strReturnString As String = ""
        Dim lintScreenFields() As Integer
        ' This part is outside the Try, so an error while reading screen field positions
        ' propagates to the caller instead of returning "".
        ReDim lintScreenFields(pobjMarketWatchController.ScreenFieldsHash.Count - 1)
        For lintCount As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
            lintScreenFields(lintCount) = DirectCast(pobjMarketWatchController.ScreenFieldsArray(lintCount), ZALRORO.LocalDb.Screen.ScreenField).Position
        Next
        Array.Sort(lintScreenFields)
        lintLastScreenField = lintScreenFields(lintScreenFields.Length - 1)

        Dim lstrMWTokenInfo As String()
        ' Indices 0 to 77 give 78 slots, so the join always yields 77 separators whatever the
        ' screen layout.
        ReDim lstrMWTokenInfo(77) 'One extra for last column in formula response
        Try
            ' Negative tokens mark blank rows (see SendInfoOnAddRowFromSearchScript), so they are
            ' treated as blank even when the caller passes False.
            If pobjMWToken.Token < 0 Then
                pblnAddBlankRow = True
            End If
            For lintCount As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
                objScreenField = pobjMarketWatchController.ScreenFieldsArray(lintCount)
                If pblnAddBlankRow Then
                    ' In blank mode every screen field slot is cleared without the 1–77 range
                    ' check used below, so a position outside 0–77 throws and the method returns
                    ' "".
                    lstrMWTokenInfo(objScreenField.Position) = ""
                Else
                    If (objScreenField.Position > 0) AndAlso (objScreenField.Position <= 77) Then
                        ' Defaults by data type: 1 and 6 become "", 2 becomes "0", 3 becomes
                        ' "0.00". Other types stay Nothing, which joins as an empty field.
                        If (objScreenField.DataType = 1) OrElse (objScreenField.DataType = 6) Then
                            lstrMWTokenInfo(objScreenField.Position) = ""
                        ElseIf (objScreenField.DataType = 2) Then
                            lstrMWTokenInfo(objScreenField.Position) = "0"
                        ElseIf (objScreenField.DataType = 3) Then
                            lstrMWTokenInfo(objScreenField.Position) = "0.00"
                        End If
                    End If
                End If
            Next

            ' Slots 0–4 are always written, for blank rows too, and they override any default
            ' placed there by the loop.
            lstrMWTokenInfo(0) = Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
            lstrMWTokenInfo(1) = ""
            lstrMWTokenInfo(2) = pobjMWToken.ExchangeId
            lstrMWTokenInfo(3) = pobjMWToken.SegmentId
            lstrMWTokenInfo(4) = pobjMWToken.Token

            Dim objContractBase As ContractBase
            Dim objSecurityBase As SecurityBase
            ' When no scrip is found, the record keeps only the defaults and the header slots.
            Dim objScript As IScript = modMDI.gobjUtilityScript.GetScript(pobjMWToken.ExchangeId, pobjMWToken.Token, pobjMWToken.SegmentId)
            If Not objScript Is Nothing Then

                ' Each detail is written only if its slot is within the screen's highest column.
                ' For example, with a last position of 45, slots 46, 48, 49, 51–53 and 57 stay as
                ' defaulted.
                If 37 <= lintLastScreenField Then '3rd row - text fields
                    ' Currency scrips show their Name in the symbol column; all other segments
                    ' show the Symbol.
                    If pobjMWToken.SegmentId = Constants.General.MKT_CURRENCY_VALUE Then
                        lstrMWTokenInfo(37) = objScript.Name
                    Else
                        lstrMWTokenInfo(37) = objScript.Symbol
                    End If

                End If

                If 48 <= lintLastScreenField Then '4th row - text fields
                    lstrMWTokenInfo(48) = modMDI.gobjUtilityEMS.GetExchangeString(objScript.ExchangeId.ToString)
                End If
                If 49 <= lintLastScreenField Then '4th row - text fields
                    lstrMWTokenInfo(49) = modMDI.gobjUtilityEMS.GetMarketString(objScript.MarketId)
                End If

                If 57 <= lintLastScreenField Then
                    ' Slot 57 is the row key. Markets above equity, except EGR, are keyed by Token
                    ' and the others by Id, each followed by exchange and market joined with "^".
                    If objScript.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso objScript.MarketId <> Constants.General.MKT_EGR_VALUE Then
                        lstrMWTokenInfo(57) = objScript.Token & "^" & objScript.ExchangeId & "^" & objScript.MarketId
                    Else
                        lstrMWTokenInfo(57) = objScript.Id & "^" & objScript.ExchangeId & "^" & objScript.MarketId
                    End If
                End If
                ' Derived script types match their base type's branch and get its type-specific
                ' fields. A contract is a SecurityBase too, so it is kept out of the first branch.
                If TypeOf objScript Is SecurityBase AndAlso Not TypeOf objScript Is ContractBase Then
                    objSecurityBase = objScript

                    If 38 <= lintLastScreenField Then
                        lstrMWTokenInfo(38) = objSecurityBase.Series
                    End If
                    ' Only this exchange's securities carry a Group; for others the column is
                    ' cleared.
                    If pobjMWToken.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                        If 44 <= lintLastScreenField Then
                            lstrMWTokenInfo(44) = DirectCast(objSecurityBase, ZALVITROSecurity).Group
                        End If
                    Else
                        If 44 <= lintLastScreenField Then
                            lstrMWTokenInfo(44) = ""
                        End If
                    End If
                    If 45 <= lintLastScreenField Then
                        lstrMWTokenInfo(45) = objSecurityBase.Name
                    End If
                ElseIf TypeOf objScript Is ContractBase Then
                    ' Contract fields fill slots 39–42, 46 and 51–53, each under the same column
                    ' limit.
                    objContractBase = objScript
                    If 39 <= lintLastScreenField Then
                        lstrMWTokenInfo(39) = objContractBase.InstrumentName
                    End If
                    If 40 <= lintLastScreenField Then
                        lstrMWTokenInfo(40) = CStr(objContractBase.ExpiryDate)
                    End If
                    If 41 <= lintLastScreenField Then
                        lstrMWTokenInfo(41) = CStr(objContractBase.DisplayStrikePrice)
                    End If
                    If 42 <= lintLastScreenField Then
                        lstrMWTokenInfo(42) = objContractBase.OptionType
                    End If

                    If 46 <= lintLastScreenField Then
                        lstrMWTokenInfo(46) = CStr(objContractBase.BoardLotQuantity)
                    End If

                    If 53 <= lintLastScreenField Then
                        lstrMWTokenInfo(53) = (objContractBase.DisplayExpiryDate)
                    End If
                    If 51 <= lintLastScreenField Then
                        lstrMWTokenInfo(51) = (objContractBase.PQFactor)
                    End If
                    If 52 <= lintLastScreenField Then
                        lstrMWTokenInfo(52) = (objContractBase.TradingUnit)
                    End If
                End If
            End If
            strReturnString = String.Join("|", lstrMWTokenInfo)
        Catch ex As Exception
            Logger.WriteLog("Error in Get61MessageFromLocal ")
        End Try
        ' On error the failure is logged and the initial "" is returned.
        Return strReturnString
    End Function

    ''' <summary>
    ''' Returns six pipe-separated fields for a token: Id, exchange, segment, token, row state, and
    ''' an empty sixth field. Errors are logged and give "".
    ''' </summary>
    Private Shared Function GetTokenInfo(ByRef pobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken) As String
        Dim lstrColumnInfo(5) As String
        Dim lstrTokenInfo As String = ""
        Try

            For lintCount As Integer = 0 To lstrColumnInfo.Length - 1
                lstrColumnInfo(lintCount) = ""
            Next

            lstrColumnInfo(0) = pobjMWToken.Id
            lstrColumnInfo(1) = pobjMWToken.ExchangeId
            lstrColumnInfo(2) = pobjMWToken.SegmentId
            lstrColumnInfo(3) = pobjMWToken.Token
            lstrColumnInfo(4) = pobjMWToken.RowState
            lstrColumnInfo(5) = "" 'This is to add blank column for native Admin value
            lstrTokenInfo = String.Join("|", lstrColumnInfo)

        Catch ex As Exception
            Logger.WriteLog("GetTokenInfo : " + ex.Message)
        End Try
        Return lstrTokenInfo
    End Function

    ''' <summary>
    ''' For a single-leg watch, a scrip whose Id^Exchange^Market key is already in the helper's data
    ''' hash is refused, and a message is returned. Otherwise the scrip is queued as a leg-0 token
    ''' at lintRowNo and "" is returned. So an empty result means the scrip was added.
    ''' </summary>
    Private Function SendInfoOnAddRowFromSearchScriptNew(ByRef lintRowNo As Integer) As String
        Dim blnInsertBlank As Boolean = True
        Dim lstrInfoString As String = ""
        Dim objMWToken As New ZALRORO.LocalMarketWatch.MarketWatchToken()
        Dim lintKey As Integer
        If mobjMarketWatchHelper.MaxLegs = 1 Then
            If (Not mobjSearchedScript Is Nothing) AndAlso mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
                lintKey = 1
            Else
                lintKey = 0
            End If
            If lintKey <> 0 Then
                lstrInfoString = "Script " + mobjSearchedScript.Symbol + " for Exchange  " + gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) + " is already present in leg 1 " + vbCrLf
                Return lstrInfoString
            End If
        End If
        ' mobjSearchedScript must be set here; the Nothing check above only guards the duplicate
        ' test.
        objMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
        objMWToken.LegId = 0
        objMWToken.ExchangeId = mobjSearchedScript.ExchangeId
        objMWToken.SegmentId = mobjSearchedScript.MarketId
        objMWToken.Token = mobjSearchedScript.Id
        objMWToken.RowNumber = lintRowNo

        mobjMWTokenCollection.Add(objMWToken)

        ' The row counter is ByRef, so a caller adding several scrips gets consecutive rows.
        lintRowNo += 1
        Return ""
    End Function

    ''' <summary>
    ''' Appends a single token at the grid's current MaxRow, either for the searched scrip or as a
    ''' blank placeholder, saves it, and returns the paint text through pstrReturnInfo.
    ''' </summary>
    Private Sub SendInfoOnAddRowFromSearchScript(ByRef pstrReturnInfo As String, Optional ByVal pblnAddBlankRow As Boolean = False)
        Dim lobjMWTokensCollection As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        Dim blnInsertBlank As Boolean = True
        Dim lintRowNo As Integer
        Dim objMWToken As New ZALRORO.LocalMarketWatch.MarketWatchToken

        lintRowNo = Me.ctlMarketWatchControl.MaxRow
        If pblnAddBlankRow Then
            'Add New MWToken with a negative id
            objMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            objMWToken.LegId = 0
            objMWToken.ExchangeId = -1
            objMWToken.SegmentId = -1
            ' Each blank row gets a new, lower negative token. If the counter starts at 0, the
            ' first blank row gets -1 and the next -2, so blank rows stay distinct and
            ' Get61MessageFromLocal renders them empty.
            mlngBlankRowImageIndex = mlngBlankRowImageIndex - 1
            objMWToken.Token = mlngBlankRowImageIndex
            objMWToken.RowNumber = lintRowNo
        Else
            objMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            objMWToken.LegId = 0
            objMWToken.ExchangeId = mobjSearchedScript.ExchangeId
            objMWToken.SegmentId = mobjSearchedScript.MarketId
            objMWToken.Token = mobjSearchedScript.Id
            objMWToken.RowNumber = lintRowNo
        End If
        lobjMWTokensCollection.Add(objMWToken)
        ' blnInsertBlank is never changed from True, so the collection is always added.
        If blnInsertBlank Then
            mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokensCollection)
        End If
        ' Tokens are saved before the paint text is built from the same row and blank flag.
        mobjMarketWatchController.SaveMarketWatchTokens()
        pstrReturnInfo = GetAddedTokenForLocal(lintRowNo, pblnAddBlankRow)
    End Sub

    ''' <summary>
    ''' Search results are broadcast, so only events whose caller form has the same handle hash as
    ''' this form are handled. A caller that is not a Form fails the cast, and the error is shown as
    ''' a message.
    ''' </summary>
    Public Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            If (Not e Is Nothing) AndAlso (Not e.Caller Is Nothing) AndAlso (DirectCast(e.Caller, System.Windows.Forms.Form).Handle.GetHashCode.Equals(Me.Handle.GetHashCode)) Then
                If Not e.Script Is Nothing Then
                    AddSearchedScrips(e)
                End If
            End If

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try
        ' The cursor is reset on both the normal path and the error path.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds a batch of searched scrips. Fixed market watches reject all additions. Rows are
    ''' numbered from the grid's MaxRow in local or temporary mode and from mintMaxRowEver
    ''' otherwise.
    ''' </summary>
    Public Sub AddSearchedScrips(ByVal e As Search.ISearchEventArgs, Optional ByVal pobjContracts As ScriptCollection = Nothing, Optional ByVal pblnScripAddedFromAlert As Boolean = False)
        If mblnISFixedMW = True Then
            MessageBox.Show("Addition Of Scrips Not Allowed.", "Fixed MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim arrColumnName As New ArrayList
        Dim arrColumnValue As New ArrayList
        Dim intRowPos As Integer
        Dim intRowCount As Integer = ctlMarketWatchControl.MaxRow
        Dim lintReturnedMWToken As Integer
        Dim lobjMWTokenCollection As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        Dim lintMaxRow As Integer
        Dim lstrExchange As String = ""
        Dim lstrMWTokenInfo As String
        Dim blnRowIsAdded As Boolean

        Dim lobjSearchedContracts As ScriptCollection
        ' An explicit contract list takes precedence, so e is only read when pobjContracts is
        ' Nothing.
        If Not pobjContracts Is Nothing Then
            lobjSearchedContracts = pobjContracts
        Else
            lobjSearchedContracts = e.Script
        End If

        If lobjSearchedContracts.Count > 0 Then
            Dim lstrInfo As String = ""
            ' Local and temporary watches start a fresh shared token collection.
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                mobjMWTokenCollection = New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
                lintMaxRow = ctlMarketWatchControl.MaxRow
            Else
                lintMaxRow = mintMaxRowEver
            End If
            Dim lstrTokens As New System.Text.StringBuilder
            For lintCount As Integer = 0 To lobjSearchedContracts.Count - 1
                mobjSearchedScript = lobjSearchedContracts.Item(lintCount)
                ' The duplicate test applies only to single-leg watches and uses the Id-based key.
                If mobjMarketWatchHelper.MaxLegs = 1 AndAlso Not mobjSearchedScript Is Nothing AndAlso mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
                    blnRowIsAdded = True
                Else
                    blnRowIsAdded = False
                End If
                If blnRowIsAdded Then
                    MessageBox.Show("Scrip " + mobjSearchedScript.Symbol + " for Exchange  " + gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) + " is already present in leg 1 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The existing row is found by a Token-based key in leg 1, then selected in
                    ' the grid.
                    intRowPos = ctlMarketWatchControl.GetRowPositionOfKey(mobjSearchedScript.Token & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId, 1)
                    ctlMarketWatchControl.OnItemClicked(intRowPos, ctlMarketWatchControl.CurCol)
                    If Not mobjSearchedScriptSearchForm Is Nothing Then
                        mobjSearchedScriptSearchForm.gblnAlreadyAddedAdvSearch = True
                    End If
                    ' Exit Sub ends the whole batch, so scrips gathered in earlier iterations are
                    ' not announced, saved or painted.
                    Exit Sub
                Else
                    If Not mobjSearchedScriptSearchForm Is Nothing Then
                        mobjSearchedScriptSearchForm.gblnAlreadyAddedAdvSearch = False
                    End If
                End If

                ' Scrips coming from an alert skip the checkForMaxScrips limit; for the others a
                ' True result stops the loop and keeps what was gathered so far.
                If Not pblnScripAddedFromAlert AndAlso checkForMaxScrips() Then
                    Exit For
                End If

                ' Scrips beyond the per-watch cap are skipped without a message, but the loop
                ' continues. For example, with MaxRow two below the cap and five scrips chosen,
                ' only the first two are added.
                If intRowCount < MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    ' Each added scrip is listed as Id^Exchange^Market~ for the OnScriptsAdded
                    ' event.
                    lstrTokens.Append(mobjSearchedScript.Id)
                    lstrTokens.Append("^")
                    lstrTokens.Append(mobjSearchedScript.ExchangeId)
                    lstrTokens.Append("^")
                    lstrTokens.Append(mobjSearchedScript.MarketId)
                    lstrTokens.Append("~")

                    If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                        Dim objMWToken As New ZALRORO.LocalMarketWatch.MarketWatchToken
                        objMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
                        objMWToken.LegId = 0
                        objMWToken.ExchangeId = mobjSearchedScript.ExchangeId
                        objMWToken.SegmentId = mobjSearchedScript.MarketId
                        objMWToken.Token = mobjSearchedScript.Id
                        objMWToken.RowNumber = lintMaxRow
                        ' New local tokens get RowState 1 and consecutive row numbers starting at
                        ' lintMaxRow.
                        objMWToken.RowState = 1
                        lobjMWTokenCollection.Add(objMWToken)
                    Else
                        ' In server mode, the column names and values for each new row go into
                        ' parallel lists, and intRowPos numbers the rows in the batch from 0.
                        arrColumnName.AddRange(GetNamesArray(intRowPos))
                        arrColumnValue.AddRange(GetValueArray(0, False, CStr(lintMaxRow)))
                        intRowPos += 1
                    End If
                    ' mintMaxRowEver advances in both modes, so server row numbers never reuse a
                    ' value within the form's lifetime.
                    lintMaxRow += 1
                    mintMaxRowEver += 1
                    lintReturnedMWToken += 1
                    intRowCount += 1
                End If
                ' Clearing the shared field after each scrip keeps a stale scrip from being read
                ' later.
                mobjSearchedScript = Nothing
            Next
            If lstrTokens.ToString.Trim.Length > 0 Then
                ' The event fires only if at least one scrip passed the cap.
                RaiseEvent OnScriptsAdded(lstrTokens.ToString)
            End If
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                ' The batch must be added and saved before serializing, because
                ' GetAddedTokensForLocal reads the controller's rows.
                mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokenCollection)
                mobjMarketWatchController.SaveMarketWatchTokens()
                ' Starting at the grid's current MaxRow serializes only the rows beyond those
                ' already shown.
                lstrMWTokenInfo = GetAddedTokensForLocal(ctlMarketWatchControl.MaxRow)
                ZALRORO.LocalMarketWatch.MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokenCollection)
            Else
                ' The server request ends with the batch row count, a MultiSelect flag and two
                ' empty name/value pairs.
                arrColumnName.Add("rowcount")
                arrColumnValue.Add(CStr(lintReturnedMWToken))

                arrColumnName.Add("MultiSelect")
                arrColumnValue.Add("Y")

                arrColumnName.Add("")
                arrColumnValue.Add("")

                arrColumnName.Add("")
                arrColumnValue.Add("")

                lstrMWTokenInfo = modMDI.GetDataFromServer("/AddArbitrageMarketWatchTokens", CType(arrColumnName.ToArray(GetType(String)), String()), CType(arrColumnValue.ToArray(GetType(String)), String()), False, Nothing, False, "")
            End If
            ' Both modes hand the resulting text to the helper, which paints the new rows.
            mobjMarketWatchHelper.AddRow(lstrMWTokenInfo)
        End If
    End Sub

#End Region
End Class
