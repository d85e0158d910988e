' Creates a market watch by copying a template market watch row and its field rows within a local
' SQLite user database, then may open the copy as a temporary multi-leg window. The constructor
' does all the work: it opens the database, chooses the template by type, begins a transaction,
' and reads the template row. CreateNSaveMarketWatch inserts the copied row and passes on to
' InsertMWFields, which reuses the same command to read the template's fields; CopyNSaveMWFields
' then saves those fields under the new id. The command and reader are shared fields, so these
' steps must run in this order inside one transaction. Callers read the resulting id through
' MarketWatchId.
Imports System.ComponentModel
Imports Utilities.ScreensConstants
Imports Infrastructure
Imports LocalDbUtility

Public Class TemporaryMW

    ''' <summary>
    ''' Shared by the constructor and InsertMWFields, so every query runs on one connection; commit
    ''' and rollback go through its Transaction.
    ''' </summary>
    Private mobjCommand As Finisar.SQLite.SQLiteCommand
    ''' <summary>
    ''' Reused in turn: first for the template row, then for that template's field rows.
    ''' </summary>
    Private mobjReader As Finisar.SQLite.SQLiteDataReader

    Private mobjMWFieldsParameterNames() As String
    Private mobjMWFieldsParameterValues() As String

    Private mobjMWParameterNames() As String
    Private mobjMWParameterValues() As String

    ''' <summary>
    ''' Id of the template row; InsertMWFields selects the field rows to copy by this id.
    ''' </summary>
    Private mintTemplateMWId As Int32
    ''' <summary>
    ''' Set once AddMarketWatch succeeds; reset to 0 when the window setup fails before commit.
    ''' </summary>
    Private mintNewMWId As Int32
    Private mobjMarketWatch As frmMultiLegMW

    ''' <summary>
    ''' A value of 0 means no row was added, or the window path rolled back before commit.
    ''' </summary>
    Public ReadOnly Property MarketWatchId() As Integer
        Get
            Return mintNewMWId
        End Get
    End Property

    ''' <summary>
    ''' All work is done during construction, and errors are logged rather than thrown. A window
    ''' opens only when pblnMultiLegMW is True and pblnOnlyCreateNSaveMW is False; otherwise the
    ''' copy is simply committed.
    ''' </summary>
    Public Sub New(ByVal pstrMarketWatchName As String, ByVal e As Search.ISearchEventArgs, _
    Optional ByVal pstrMarketWatchType As String = "Default", _
    Optional ByVal IsBasedOnStrikePrice As Boolean = False, _
    Optional ByVal pblnOnlyCreateNSaveMW As Boolean = False, _
    Optional ByVal pblnMultiLegMW As Boolean = True)
        ' Assigned first because InsertMWFields reads it later in this constructor.
        _IsBasedOnStrikePrice = IsBasedOnStrikePrice
        Try

            Dim blnRetval As Boolean
            Dim strQuery As String

            blnRetval = LocalDbUtility.OpenUserSpecificDatabase(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)


            If blnRetval Then
                ' Maps the type to a template name; any type not listed uses 'Default'. LIKE
                ' without wildcards matches the whole name, ignoring ASCII case in SQLite.
                If pstrMarketWatchType = "OPTIONCHAIN" Then
                    strQuery = "Select * from MarketWatch where MWName like 'OptionChain'"
                ElseIf pstrMarketWatchType = "OFFERFORSALE" Then
                    strQuery = "Select * from MarketWatch where MWName like 'Offer For Sale'"
                ElseIf pstrMarketWatchType = "OFFERFORSALE(ZALVITRO)" Then
                    strQuery = "Select * from MarketWatch where MWName like 'OFFER FOR SALE(ZALVITRO)'"
                Else
                    strQuery = "Select * from MarketWatch where MWName like 'Default'"
                End If

                mobjCommand = gobjSQLLiteUserScreenFieldsCon.CreateCommand
                mobjCommand.CommandType = CommandType.Text
                mobjCommand.CommandText = strQuery

                If mobjCommand.Connection.State <> ConnectionState.Open Then
                    mobjCommand.Connection.Close()
                    mobjCommand.Connection.Open()
                End If

                ' A single transaction covers the market watch row and its fields, so they commit
                ' or roll back together; later code reaches it through mobjCommand.Transaction.
                mobjCommand.Connection.BeginTransaction()

                mobjReader = mobjCommand.ExecuteReader()

                ' Only the first matching template row is used.
                If mobjReader IsNot Nothing AndAlso mobjReader.Read() Then
                    'We found the default levels in the system
                    'Create a marketwatch and set the marketwatchid and save it. 
                    'Depending on mw type different types of mw need to backed up
                    'Read the base marketwatch fields to copy and save
                    If CreateNSaveMarketWatch(mobjReader, pstrMarketWatchName) Then

                        If pblnMultiLegMW AndAlso Not pblnOnlyCreateNSaveMW Then
                            Dim blnCommitted As Boolean = False
                            Try
                                mobjMarketWatch = New frmMultiLegMW
                                mobjMarketWatch.MyText = pstrMarketWatchName
                                mobjMarketWatch.MarketWatchId = mintNewMWId
                                mobjMarketWatch.IsTemporaryMarketWatch = True
                                mobjMarketWatch.MdiParent = gfrmMDIMain
                                mobjMarketWatch.WindowState = FormWindowState.Normal
                                ' The window is registered in gfrmMarketWatch before Show and
                                ' before the layout loads.
                                gfrmMarketWatch.Add(mobjMarketWatch)
                                mobjMarketWatch.Show()
                                mobjMarketWatch.RefreshColorSettings()
                                mobjMarketWatch.LoadMultiLegMW(mintNewMWId)
                                ' The commit happens only after the window has loaded the new id's
                                ' layout, so a failure up to this point rolls back both the row
                                ' and its fields.
                                mobjCommand.Transaction.Commit()
                                blnCommitted = True

                                ' Scrips are added after the commit. A failure from here on is
                                ' logged, but blnCommitted stops a rollback and the saved market
                                ' watch remains.
                                If pstrMarketWatchType = "OPTIONCHAIN" Then
                                    mobjMarketWatch.AddScriptsToOptionChain(e, Nothing, False)
                                Else
                                    mobjMarketWatch.AddSearchedScrips(e, Nothing, False)
                                End If

                                mobjMarketWatch.SendOpenBroadcastMsg()

                                mobjMarketWatch.ForceRefresh()

                                mobjMarketWatch.Activate()
                            Catch ex As Exception
                                Logger.WriteLog("Error in TemporaryMW ." & ex.Message)
                                ' Once the data is committed it cannot be rolled back, so only an
                                ' uncommitted failure undoes the insert and clears the id.
                                If Not blnCommitted Then
                                    mobjCommand.Transaction.Rollback()
                                    mintNewMWId = 0
                                End If
                            End Try
                        Else
                            ' Create-only or non-multi-leg path: the copied row and fields are
                            ' saved without opening a window.
                            mobjCommand.Transaction.Commit()
                        End If
                    Else
                        Logger.WriteLog("There was an error while Saving a Temp MarketWatch")
                        CommonDialog.MyMessage.Show("There was an error while creating the MarketWatch", gstrMyTitle, "Temporary MarketWatch", CommonDialog.CustomDialogIcons.Error)
                    End If

                Else
                    ' The transaction is still open here; the Finally block rolls it back.
                    If mobjReader IsNot Nothing Then mobjReader.Close()
                    CommonDialog.MyMessage.Show("There is no Prebuild Templet to Create MarketWatch", gstrMyTitle, "Temporary MarketWatch", CommonDialog.CustomDialogIcons.Error)
                End If
            Else
                Logger.WriteLog("Could not open the user specific database.")
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in TemporaryMW ." & ex.Message)
        Finally
            ' Any transaction still attached while the connection is open or executing is rolled
            ' back, and the connection is then closed. The connection is closed only in this
            ' branch.
            If Not mobjCommand Is Nothing AndAlso Not mobjCommand.Transaction Is Nothing AndAlso (mobjCommand.Connection.State = ConnectionState.Open OrElse mobjCommand.Connection.State = ConnectionState.Executing) Then
                If Not mobjCommand.Transaction Is Nothing Then
                    mobjCommand.Transaction.Rollback()
                End If
                mobjCommand.Connection.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Decides which field id InsertMWFields leaves out.
    ''' </summary>
    Private _IsBasedOnStrikePrice As Boolean = False


    ''' <summary>
    ''' Copies the template's columns into a new MarketWatch owned by the logged-in user, who is
    ''' also set as creator and last updater. It returns False if the insert fails or an exception
    ''' is logged.
    ''' </summary>
    Private Function CreateNSaveMarketWatch(ByVal pobjReader As Finisar.SQLite.SQLiteDataReader, _
    ByVal pstrMarketWatchName As String) As Boolean
        mintTemplateMWId = pobjReader.Item(Constants.MarketWatchBean.f_Id)


        Dim objMW As New ZALRORO.LocalMarketWatch.MarketWatch

        Try
            objMW.UserId = CInt(gobjUtilityLoginDetails.UserId)
            objMW.Name = pstrMarketWatchName

            ' Most columns pass through GetFormattedValue with an integer or string type. Type,
            ' SortType and SortFrequency are read directly; if CInt cannot convert a value it
            ' throws, and the Catch returns False.
            objMW.SegmentId = GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_SegmentId), DataType.DATA_TYPE_INTEGER, 0, "")
            objMW.Format = GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Format), DataType.DATA_TYPE_INTEGER, 0, "")
            objMW.NoOfLegs = GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_NoOfLegs), DataType.DATA_TYPE_INTEGER, 0, "")

            objMW.CreatedBy = CInt(gobjUtilityLoginDetails.UserId)
            objMW.LastUpdatedBy = CInt(gobjUtilityLoginDetails.UserId)

            objMW.Field1 = GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Field1), DataType.DATA_TYPE_INTEGER, 0, "")

            objMW.Field3 = GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Field3), DataType.DATA_TYPE_STRING, 0, "")
            objMW.Field4 = GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Field4), DataType.DATA_TYPE_STRING, 0, "")
            objMW.Type = pobjReader.Item(Constants.MarketWatchBean.f_Type)

            objMW.Admin = GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Admin), DataType.DATA_TYPE_STRING, 0, "")

            objMW.SortType = CInt(pobjReader.Item(Constants.MarketWatchBean.f_SortType))
            objMW.SortFrequency = CInt(pobjReader.Item(Constants.MarketWatchBean.f_SortFrequency))

            ' All needed columns have been read at this point; the reader is closed before the
            ' insert uses the same connection.
            pobjReader.Close()

            If ZALRORO.LocalMarketWatch.MarketWatch.AddMarketWatch(gobjSQLLiteUserScreenFieldsCon, objMW) Then

                ' objMW.Id is read only after AddMarketWatch reports success.
                mintNewMWId = objMW.Id

                Return InsertMWFields(mintTemplateMWId, objMW.Id, pstrMarketWatchName)
            Else
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CreateNSaveMarketWatch" & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the query for the template's field rows. When the name passed is exactly
    ''' "OPTIONCHAIN", one field id is left out: 2292 when _IsBasedOnStrikePrice is False, 2697 when
    ''' it is True. For example, template id 5 and False give "Select * from MarketWatchFields where
    ''' MWFMWID = 5 AND MWFFieldID &lt;&gt; 2292". The ids are integers and are concatenated without
    ''' quotes.
    ''' </summary>
    Private Function InsertMWFields(ByVal pintMarketWatchIdToBCopied As Integer, _
    ByVal pintNewMWId As Integer, ByRef pstrMarketWatchName As String) As Boolean
        Dim strQuery As String

        If pstrMarketWatchName = "OPTIONCHAIN" Then
            If _IsBasedOnStrikePrice = False Then
                strQuery = "Select * from MarketWatchFields where MWFMWID = " & pintMarketWatchIdToBCopied & " AND MWFFieldID <> " & 2292
            Else
                strQuery = "Select * from MarketWatchFields where MWFMWID = " & pintMarketWatchIdToBCopied & " AND " & _
                    " MWFFieldID <> " & 2697
            End If

        Else
            strQuery = "Select * from MarketWatchFields where MWFMWID = " & pintMarketWatchIdToBCopied
        End If

        ' Runs on the shared command, inside the transaction begun by the constructor.
        mobjCommand.CommandText = strQuery
        mobjReader = mobjCommand.ExecuteReader

        If mobjReader IsNot Nothing Then
            Return CopyNSaveMWFields(mobjReader, pintNewMWId)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Turns each row into a MarketWatchField. Only MarketWatchId is replaced, with the new id; the
    ''' other columns are copied unchanged. If there are no rows, an empty collection is still
    ''' passed to AddFields, whose result becomes the overall result.
    ''' </summary>
    Private Function CopyNSaveMWFields(ByRef pobjMWFReader As Finisar.SQLite.SQLiteDataReader, ByVal pintMarketWatchId As Integer) As Boolean

        Dim objMWFld As ZALRORO.LocalMarketWatch.MarketWatchField
        Dim objMWFldCollection As New ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection

        While pobjMWFReader.Read
            objMWFld = New ZALRORO.LocalMarketWatch.MarketWatchField
            With objMWFld
                .MarketWatchId = pintMarketWatchId
                .FieldId = pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_FieldId)
                .LegId = pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_LegId)
                .FormulaID = pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_FMId)
                .SortSequence = pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_SortSequence)
                .SortOrder = pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_SortOrder)
                .Position = pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_Position)
                .Field3 = pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_Field3)
            End With
            objMWFldCollection.Add(objMWFld)
        End While

        ' The reader is closed before AddFields writes on the same connection.
        pobjMWFReader.Close()

        Return ZALRORO.LocalMarketWatch.MarketWatchField.AddFields(gobjSQLLiteUserScreenFieldsCon, objMWFldCollection, False)

    End Function


End Class
