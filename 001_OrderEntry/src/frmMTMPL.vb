' Shows running MTM, P/L and their sum across the user's net positions in a small window that can
' be dragged by its labels and boxes. On load, a ListNetPosition request is sent with FillDataHash
' as its callback. FillDataHash builds a hashtable of per-position values and subscribes their
' tokens with an OPENMBP message. Market-by-price broadcasts passed to UpdateOnlineMTM run
' RefreshMTM on the form's thread, which recomputes MTM from the new last price. Position updates
' passed to AutoRefresh either recalculate one entry in place or fetch it again, from a local
' screen view in ZALRORO mode and from the server otherwise. All three paths lock the form and
' share the hashtable, the token lists and the totals; on close, tokens that no other open window
' still uses are released with CLOSEMBP and the window location is saved.
Imports GUI
Imports CommonDialog
Imports LocalDb
Imports ZALRORO
Imports RecordSplitter
Imports HTTPRequestHelper
Imports Infrastructure
Imports Utilities
Imports UserConfiguration
Imports System.Text
Imports System.ComponentModel

Public Class frmMTMPL
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Besides designer setup, wires mouse-down and mouse-move on all three labels and all three
    ''' boxes to the same two drag handlers, so the window can be moved by pressing on any of them
    ''' and not only on the bare form surface.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        AddHandler lblMTM.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler lblMTM.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler lblPL.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler lblPL.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler lblTotal.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler lblTotal.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler txtMTM.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler txtMTM.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler txtPL.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler txtPL.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler txtTotal.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler txtTotal.MouseDown, AddressOf frmMTMPL_MouseDown
    End Sub
#End Region

#Region "CONSTANTS"
    ''' <summary>
    ''' Request parameter names sent with ListNetPosition, indexed by Net_Pos_Parameters; the name
    ''' at index i pairs with mstrValueParameters(i). SetNameParameters fills them once on load,
    ''' before the first request is built.
    ''' </summary>
    Private mstrNameParameters() As String = New String(18) {}
    ''' <summary>
    ''' Request parameter values, paired by index with the names above. SetValueParameters sets the
    ''' defaults on load, and GetDataFromServletBySync later overwrites the user, exchange and token
    ''' entries. Those values stay in the array afterwards, so any later request built from it
    ''' carries them too, including a GetDataByCallingServlet call.
    ''' </summary>
    Private mstrValueParameters() As String = New String(18) {}

#End Region

#Region "STRUCTURE"
    ''' <summary>
    ''' Per-position values kept in mobjDataHash: carried-forward average price and quantity, the
    ''' last price that MTM was computed from, MTM, and P/L. Because it is a structure, a value read
    ''' out of the Hashtable is an unboxed copy, so each change must be written back into the table,
    ''' by Remove and Add or by Item assignment, before it takes effect.
    ''' </summary>
    Private Structure DataHashValues
        Dim CFAPR As Double
        Dim CFQTY As Double
        Dim LTP As Double
        Dim MTM As Double
        Dim PL As Double
    End Structure
#End Region

#Region "VARIABLES"
    ''' <summary>
    ''' Key layout is Select^Exch^Mkt^UserId^Flag, where Flag is Y or N from the Del/Intra Day
    ''' column. Nothing or an empty table makes AutoRefresh fetch the position from scratch instead
    ''' of recalculating it.
    ''' </summary>
    Private mobjDataHash As Hashtable
    ''' <summary>
    ''' Distinct Select^Exch^Mkt prefixes already subscribed with OPENMBP. TokenColl exposes this
    ''' list, and sendCloseMBPMessage works through it on close to decide which tokens to release.
    ''' </summary>
    Private mobjTokenColl As New ArrayList
    ''' <summary>
    ''' Holds the same prefixes as mobjTokenColl and is filled at the same points. RefreshMTM only
    ''' recalculates for broadcasts whose token is in this list.
    ''' </summary>
    Private mobjRefreshTokenColl As New ArrayList
    ''' <summary>
    ''' All subscribed prefixes, each followed by '~', which forms the token part of OPENMBP
    ''' messages; it is cleared only when FillDataHash accepts a reply.
    ''' </summary>
    Private mobjTokenstring As New StringBuilder
    ''' <summary>
    ''' Totals used by SetTotals and RefreshMTM. FillDataHash sets them from a reply and RefreshMTM
    ''' rebuilds them on each matching broadcast. addEntryInDataHash and ReCalculateValues write the
    ''' boxes from their own sums and leave these fields unchanged.
    ''' </summary>
    Private mdblM2MTotal As Double = 0
    Private mdblPLTotal As Double = 0
    ''' <summary>
    ''' Read inside RefreshMTM's loop; when it is True the method returns at once, before the boxes
    ''' are written.
    ''' </summary>
    Private mblnIsRefreshing As Boolean = False
    ''' <summary>
    ''' Offset from the pointer to the window's top-left corner, taken on mouse-down and added to
    ''' the pointer position on each left-button move.
    ''' </summary>
    Private mouse_offset As New Point
    Private newLocation As New Point
    Private mintLeft As Integer
    Private mintRight As Integer
    Private mblnClick As Boolean = False

    Private mobjNetPositionScreen As ScreenSQL

    ''' <summary>
    ''' Strings that ReCalculateValues reads from the header record of a position update: exchange
    ''' from field 3, market from field 6 and token from field 7. They are reused for the
    ''' start-of-day lookup, for the hash key and for the LTP lookup.
    ''' </summary>
    Private mintExchId As String = ""
    Private mintMktId As String = ""
    Private mstrTokenVal As String = ""

    ''' <summary>
    ''' Selector from field 8 of the update. ReCalculateValues uses it to pick which quantity and
    ''' value fields build the row: case 1, cases 3, 4 and 6, or cases 2 and 5.
    ''' </summary>
    Private mMPCnid As Int16
    Private mstruserID As String
    Private mstrAdminUSID As String
    ''' <summary>
    ''' P/L from field 33 of the update, scaled by 0.0001 before it is stored.
    ''' </summary>
    Private mdblPL As Double = 0

    ''' <summary>
    ''' Start-of-day buy and sell quantities and amounts from StartOfDayPositions. The net amount is
    ''' sell minus buy amount, and the net quantity is buy minus sell quantity.
    ''' </summary>
    Private mSDvalue As StartOfDayPositions.SDvalues
    Private mSdNetAmnt As Long = 0
    Private mSdNetQty As Long = 0
    ''' <summary>
    ''' Buy and sell quantities and values of the position being recalculated. In cases 2 to 6 the
    ''' start-of-day figures have already been subtracted from them by the time the carried-forward
    ''' figures are derived.
    ''' </summary>
    Private mlngBuyQty As Long = 0
    Private mlngSellQty As Long = 0
    Private mdblBuyVal As Double = 0
    Private mdblSellVal As Double = 0
    Private mlngBuytrdlmtQty As Long
    Private mlngSelltrdlmtQty As Long

    ''' <summary>
    ''' Carried-forward value, average price and quantity derived in ReCalculateValues, together
    ''' with the Y or N flag that becomes the last part of the hash key.
    ''' </summary>
    Private mdblCFVal As Double = 0
    Private mdblCfApr As Double = 0
    Private mlngCfQty As Long = 0
    Private mstrDelIntra As String = ""
    ''' <summary>
    ''' Lot multiplier from field 54 of the update. In the currency market on the exchange given by
    ''' EX_NSE_VALUE it is forced to 1000.
    ''' </summary>
    Private mlngBroadLot As Long = 0

    Private mstrBroadCastMsg As String = ""

    ''' <summary>
    ''' Aborted and cleared on close if it has been set.
    ''' </summary>
    Private mtmThread As System.Threading.Thread
    ''' <summary>
    ''' Result of the most recent BeginInvoke in UpdateOnlineMTM, polled until it completes.
    ''' </summary>
    Private IAsyncResult As System.IAsyncResult
    ''' <summary>
    ''' Copy of mobjDataHash that RefreshMTM enumerates. The loop assigns values back into
    ''' mobjDataHash, and enumerating a Hashtable that changes underneath the loop throws.
    ''' </summary>
    Private cloneDataHash As New Hashtable
#End Region

#Region "ENUMERATIONS"
    ''' <summary>
    ''' Index positions in the two parameter arrays; SIZE comes right after USID.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition
        USID
        SIZE
    End Enum
    Public Enum List_Net_Position
        TOKEN           '/[Varchar] (500)/INVISIBLE/NOTDISPLAYED
        EXCHANGE        '/[Varchar] (100)/INVISIBLE/NOTDISPLAYED
        SEGMENT         '/[Varchar] (100)/INVISIBLE/NOTDISPLAYED
        CFQTY           '/[Varchar] (100)/INVISIBLE/NOTDISPLAYED
        CFAVPR          '/[Varchar] (100)/INVISIBLE/NOTDISPLAYED
        CMP             '/[Varchar] (100)/INVISIBLE/NOTDISPLAYED
        M2M             '/[Varchar] (100)/INVISIBLE/NOTDISPLAYED
        PL              '/[Varchar] (100)/INVISIBLE/NOTDISPLAYED
        SYMBOL          '/[NVarchar] (24)/0/NAME/DISPLAYED
        MKT             '/[NVarchar] (4)/1/MKT/DISPLAYED
    End Enum
    ''' <summary>
    ''' Segment to ZalvitroToken take the values 3 to 6.
    ''' </summary>
    Private Enum POSITION
        Exchange = 2
        Segment
        CommonToken
        NseToken
        ZalvitroToken
        LastTradePrice = 8
    End Enum
#End Region

    ''' <summary>
    ''' This Public Variable is to get Token for which any Window want to refresh after setting the Toolbar values
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            ' Returns the live list, not a copy. FillDataHash replaces it with a new list on every
            ' accepted reload, so a reference kept by a caller stops seeing later additions.
            Return mobjTokenColl
        End Get
    End Property

    ''' <summary>
    ''' This function is to get the Where for Netposition to get Data
    ''' </summary>
    ''' <param name="pstrUsID"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrExch"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getWhereClause(Optional ByVal pstrUsID As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "") As String
        ' Keeps only rows where the start-of-day net, buy or sell quantity is non-zero. With a
        ' user ID, the filter is also narrowed to that user, exchange and token, each quoted by
        ' QuoteSqlLiteral. Without a user ID, the exchange and token are ignored. Any exception
        ' gives an empty string.
        Try
            Dim lstrParameters As String = ""
            Dim lobjWherePart As StringBuilder = New StringBuilder
            lobjWherePart.Append("(  StartOfDayNetQuantity <> 0 OR BuyQuantity <> 0 OR SellQuantity <> 0  ) ")
            If pstrUsID.Length > 0 Then
                ' Always true, because the base condition was appended just above, so AND always
                ' joins the user filter to it.
                If lobjWherePart.Length > 0 Then
                    lobjWherePart.Append(" AND ")
                End If

                ' For user U1, exchange 1 and token 22, this appends the user column = 'U1', then
                ' the exchange column = '1' and the token column = '22', each joined by AND.
                lobjWherePart.Append(Constants.SearchConstants.PARAMUSERID & " = " & QuoteSqlLiteral(pstrUsID))
                lobjWherePart.Append(" AND " & Constants.SearchConstants.PARAMEXCHANGE & " = " & QuoteSqlLiteral(pstrExch))
                lobjWherePart.Append(" AND " & Constants.SearchConstants.PARAMTOKEN & " = " & QuoteSqlLiteral(pstrToken))
            End If

            lstrParameters = lobjWherePart.ToString
            Return lstrParameters
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Returns the value as a SQL string literal with embedded quotes doubled
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function QuoteSqlLiteral(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            pstrValue = ""
        End If
        ' Doubles each embedded single quote and wraps the whole value in quotes, so O'Neil
        ' becomes 'O''Neil' and stays a single literal inside the filter. Nothing is treated as an
        ' empty value.
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' This function is to get the Database connection from the current form instance
    ''' </summary>
    ''' <param name="pobjDatabaseConn"></param>
    ''' <param name="pintScreenId"></param>
    ''' <remarks></remarks>
    Private Sub GetNetPositionsDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        ' Handles the screen's GetDatabaseConnection event: it opens the order table on the shared
        ' transaction connection for the logged-in user and then hands that same connection back
        ' through the ByRef argument.
        Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)

        pobjDatabaseConn = gobjTransactionConn
    End Sub

    ''' <summary>
    ''' Setting Name Parameters for Net Position
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetNameParameters()
        ' Runs before the first request. It stores the request name at each Net_Pos_Parameters
        ' index, using literal names for the brought-forward, carry-forward and day-position
        ' flags.
        mstrNameParameters(Net_Pos_Parameters.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrNameParameters(Net_Pos_Parameters.Market) = Constants.SearchConstants.PARAMMARKET
        mstrNameParameters(Net_Pos_Parameters.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrNameParameters(Net_Pos_Parameters.Token) = Constants.SearchConstants.PARAMTOKEN
        mstrNameParameters(Net_Pos_Parameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
        mstrNameParameters(Net_Pos_Parameters.Series) = Constants.SearchConstants.PARAMSERIES
        mstrNameParameters(Net_Pos_Parameters.IntraDay) = Constants.SearchConstants.PARAMINTRADAY
        mstrNameParameters(Net_Pos_Parameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(Net_Pos_Parameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(Net_Pos_Parameters.Account) = Constants.UserBean.f_BackOfficeId
        mstrNameParameters(Net_Pos_Parameters.Group) = Constants.SearchConstants.PARAMGROUP
        mstrNameParameters(Net_Pos_Parameters.Aggregate) = Constants.SearchConstants.PARAMAGGREGATE
        mstrNameParameters(Net_Pos_Parameters.BroughtForward) = "broughtforward"
        mstrNameParameters(Net_Pos_Parameters.CarryForward) = "carryforward"
        mstrNameParameters(Net_Pos_Parameters.DaysPosition) = "daysposition"
        mstrNameParameters(Net_Pos_Parameters.USID) = Constants.SearchConstants.PARAMUSERID

    End Sub

    ''' <summary>
    ''' To set Value Parameters for Net Position
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetValueParameters()
        ' Defaults sent by the load-time request: exchange, market and segment 0; empty text
        ' filters; group and the three position flags Y; aggregate 1000.
        mstrValueParameters(Net_Pos_Parameters.Exchange) = "0"
        mstrValueParameters(Net_Pos_Parameters.Market) = "0"
        mstrValueParameters(Net_Pos_Parameters.Segment) = "0"
        mstrValueParameters(Net_Pos_Parameters.Symbol) = ""
        mstrValueParameters(Net_Pos_Parameters.Token) = ""
        mstrValueParameters(Net_Pos_Parameters.Series) = ""
        mstrValueParameters(Net_Pos_Parameters.IntraDay) = ""
        mstrValueParameters(Net_Pos_Parameters.InstrumentType) = ""
        mstrValueParameters(Net_Pos_Parameters.OptionType) = ""
        mstrValueParameters(Net_Pos_Parameters.Account) = ""
        mstrValueParameters(Net_Pos_Parameters.Group) = "Y"
        mstrValueParameters(Net_Pos_Parameters.Aggregate) = "1000"
        mstrValueParameters(Net_Pos_Parameters.BroughtForward) = "Y"
        mstrValueParameters(Net_Pos_Parameters.CarryForward) = "Y"
        mstrValueParameters(Net_Pos_Parameters.DaysPosition) = "Y"
        mstrValueParameters(Net_Pos_Parameters.USID) = ""
    End Sub

    ''' <summary>
    ''' Get Data From Server by calling servlet.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataByCallingServlet() As Boolean
        ' Sends ListNetPosition with the two parameter arrays and hands FillDataHash in as the
        ' response callback, which rebuilds the table from the reply. True only means the call
        ' returned without throwing. On an exception, the cursor is reset, the message is shown
        ' and False is returned.
        Try
            Dim lobjResponseReturned As New HTTPHelper.ResponseReturned(AddressOf FillDataHash)
            GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, lobjResponseReturned, False, "")
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Auto Refresh
    ''' </summary>
    ''' <param name="pstrUsid"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrExch"></param>
    ''' <param name="pstrData"></param>
    ''' <remarks></remarks>
    Public Sub AutoRefresh(ByVal pstrUsid As String, ByVal pstrToken As String, ByVal pstrExch As String, ByVal pstrData As String)
        ' Takes the same lock on the form as FillDataHash and RefreshMTM, so a position update
        ' never interleaves with a reload or a price recalculation. Callers pass the token before
        ' the exchange, but both helpers take the exchange first, which the calls below reorder.
        ' All exceptions are swallowed.
        SyncLock Me

            Try
                ' Either ZALRORO flag sends the update through the local screen view; otherwise
                ' the rows come from the server.
                If gblnZALROROSelf Or gblnZALROROAll Then
                    AutoRefreshForZALRORO(pstrUsid, pstrExch, pstrToken, pstrData)
                Else
                    AutoRefreshForServer(pstrUsid, pstrExch, pstrToken, pstrData)
                End If
            Catch ex As Exception

            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Auto Refresh for ZALRORO
    ''' </summary>
    ''' <param name="pstrUsID"></param>
    ''' <param name="pstrExch"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrData"></param>
    ''' <remarks></remarks>
    Private Sub AutoRefreshForZALRORO(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrData As String)
        ' First tries to update the position in place with ReCalculateValues, and reads the row
        ' through the screen view only when its key is not in the table yet. A status of 2 means
        ' both the Y and N field groups of a case-1 update carry quantities, so a second pass with
        ' pblnCreateIntra True updates the N row, or fetches it if it is missing.
        Try
            Dim strMessage As String = ""
            Dim blnResetCalculations As Boolean = False
            Dim intResetStatus As Int16 = 0

            'Create a screen instance if not present
            If mobjNetPositionScreen Is Nothing Then
                ' Built on the first update only. Its connection requests are answered by
                ' GetNetPositionsDbConnection, and CheckViews runs once for the same view id.
                mobjNetPositionScreen = New ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.General.VIEW_VVNETPOSITON_ID), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection

                NetPositions.CheckViews(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.VIEW_VVNETPOSITON_ID, 0, False)
            End If

            'check if there is an instance
            If (mobjDataHash Is Nothing OrElse mobjDataHash.Count = 0) Then
                'means shift has happened, so get all values from server
                mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                ' FullData holds the rows produced by the ProcessHeaderData call just above, in
                ' the record layout that addEntryInDataHash parses.
                strMessage = mobjNetPositionScreen.FullData

                'add to the hash, now become the container of values
                addEntryInDataHash(strMessage)
            Else
                ' True when the recalculated key already existed and was replaced. intResetStatus
                ' counts how many of the Y and N rows carry quantities.
                blnResetCalculations = ReCalculateValues(pstrData, False, intResetStatus)

                If Not blnResetCalculations Then
                    mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                    strMessage = mobjNetPositionScreen.FullData

                    'add to the hash, now become the container of values
                    addEntryInDataHash(strMessage)
                Else
                    If intResetStatus = 2 Then
                        blnResetCalculations = ReCalculateValues(pstrData, True, intResetStatus)

                        If Not blnResetCalculations Then
                            mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                            strMessage = mobjNetPositionScreen.FullData

                            'add to the hash, now become the container of values
                            addEntryInDataHash(strMessage)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in MTM ToolBar in AutoRefreshForZALRORO " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Auto Refresh for SXN
    ''' </summary>
    ''' <param name="pstrUsID"></param>
    ''' <param name="pstrExch"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrData"></param>
    ''' <remarks></remarks>
    Private Sub AutoRefreshForServer(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrData As String)
        ' This follows the same flow as AutoRefreshForZALRORO, but rows are fetched synchronously from
        ' the server instead of the local screen.
        Try
            Dim strMessage As String = ""
            Dim blnResetCalculations As Boolean = False
            Dim intResetStatus As Int16 = 0

            'check if there is an instance
            If (mobjDataHash Is Nothing OrElse mobjDataHash.Count = 0) Then
                'means shift has happened, so get all values from server
                strMessage = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)

                'add to the hash, now become the container of values
                addEntryInDataHash(strMessage)
            Else
                ' As in the ZALRORO path, the server is queried only when ReCalculateValues did
                ' not find the key. The sync fetch also stores start-of-day figures when
                ' gblnRefreshBooksOnBroadcast is set.
                blnResetCalculations = ReCalculateValues(pstrData, False, intResetStatus)

                If Not blnResetCalculations Then
                    strMessage = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)

                    'add to the hash, now become the container of values
                    addEntryInDataHash(strMessage)
                Else
                    If intResetStatus = 2 Then
                        blnResetCalculations = ReCalculateValues(pstrData, True, intResetStatus)
                        If Not blnResetCalculations Then
                            strMessage = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)

                            'add to the hash, now become the container of values
                            addEntryInDataHash(strMessage)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in MTM ToolBar in AutoRefreshForServer " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This function is to add Entry in the Data Hash in Auto Refresh
    ''' </summary>
    ''' <param name="pstrMsg"></param>
    ''' <remarks></remarks>
    Private Sub addEntryInDataHash(ByVal pstrMsg As String)

        ' Merges the rows of a fetched reply into the existing table without clearing it. A key
        ' that is already present keeps its old values; new keys are added. Prefixes not yet
        ' subscribed are gathered and sent in a single OPENMBP message. The totals are then summed
        ' over the whole table and written to the boxes, but not to the total fields.
        Try
            Dim objKeys As New StringBuilder

            Dim objPositionHelp As RecordHelper = New RecordHelper(pstrMsg)
            ' A reply whose first header field is "1" or whose second is "NULL" is ignored and
            ' leaves the table, the lists and the boxes unchanged.
            If Not (objPositionHelp.getField(0, 0) = "1" Or objPositionHelp.getField(0, 1) = "NULL") Then
                If mobjTokenColl Is Nothing Then
                    mobjTokenColl = New ArrayList
                End If

                If mobjRefreshTokenColl Is Nothing Then
                    mobjRefreshTokenColl = New ArrayList
                End If

                'Populating the databases
                If mobjDataHash Is Nothing Then
                    mobjDataHash = New Hashtable
                End If

                ' Field 2 of header record 0 is the announced row count; a count of zero leaves
                ' the table and the boxes untouched.
                Dim _IntNumberofRowsInBroadcast As Integer = objPositionHelp.getField(0, 2)
                If _IntNumberofRowsInBroadcast > 0 Then
                    Dim dblM2M As Double = 0
                    Dim dblPL As Double = 0
                    Dim dblCfQty As Double = 0
                    Dim dblCfAvPr As Double = 0
                    Dim dblCMP As Double = 0
                    Dim objTempValue As New Text.StringBuilder

                    ' Reads records from numberOfRecords minus the announced count up to
                    ' numberOfRecords minus 2. For example, 6 records with a count of 4 read
                    ' records 2, 3 and 4.
                    For cnt1 As Integer = Convert.ToInt32(objPositionHelp.numberOfRecords - objPositionHelp.getField(0, 2)) To objPositionHelp.numberOfRecords - 2


                        ' Holds the Mkt column value, which becomes the third part of the key and
                        ' the market argument of the start-of-day store.
                        Dim strTokenKey As String = objPositionHelp.getFieldByName(cnt1, "Mkt", 1)
                        ' FormatNumber returns text rounded to four places, which is converted
                        ' back to Double, so stored values are already rounded: 12.345678 is kept
                        ' as 12.3457.
                        dblM2M = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "M2M", 1)), 4, TriState.True)
                        dblPL = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "P/L", 1)), 4, TriState.True)
                        dblCfAvPr = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "C/F Av Pr", 1)), 4, TriState.True)

                        dblCfQty = CDbl(objPositionHelp.getFieldByName(cnt1, "C/F Qty", 1))
                        dblCMP = CDbl(objPositionHelp.getFieldByName(cnt1, "CMP", 1))
                        Dim pstrExchg As String = objPositionHelp.getFieldByName(cnt1, "Exch", 1)
                        Dim strSelect As String = objPositionHelp.getFieldByName(cnt1, "Select", 1)
                        Dim strUserID As String = objPositionHelp.getFieldByName(cnt1, "UserId", 1)
                        Dim adminid As String = objPositionHelp.getFieldByName(cnt1, "Dealer Id", 1)
                        Dim strDelIntra As String = objPositionHelp.getFieldByName(cnt1, "Del/Intra Day", 1)
                        ' Normalises the Del/Intra Day column: Intra or N becomes N, and any other
                        ' text, including an empty column, becomes Y.
                        strDelIntra = IIf(strDelIntra = "Intra" OrElse strDelIntra = "N", "N", "Y")

                        objKeys = Nothing
                        objKeys = New StringBuilder
                        objKeys.Append(strSelect)
                        objKeys.Append("^")
                        objKeys.Append(pstrExchg)
                        objKeys.Append("^")
                        objKeys.Append(strTokenKey)
                        Dim pstrTokenValue As String = objKeys.ToString


                        Dim udtStoredValues As New DataHashValues
                        udtStoredValues.CFQTY = dblCfQty
                        udtStoredValues.CFAPR = dblCfAvPr
                        udtStoredValues.LTP = dblCMP
                        udtStoredValues.MTM = dblM2M
                        udtStoredValues.PL = dblPL

                        ' Existing entries keep their stored values, and only keys not seen before
                        ' are added.
                        If Not mobjDataHash.Contains(pstrTokenValue & "^" & strUserID & "^" & strDelIntra) Then
                            mobjDataHash.Add(pstrTokenValue & "^" & strUserID & "^" & strDelIntra, udtStoredValues)
                        End If

                        ' The subscription prefix leaves out the user and the flag, so rows of
                        ' several users or both flags share one prefix, and it is subscribed once.
                        If Not mobjTokenColl.Contains(pstrTokenValue) Then
                            mobjRefreshTokenColl.Add(pstrTokenValue)
                            mobjTokenColl.Add(pstrTokenValue)
                            mobjTokenstring.Append(pstrTokenValue & "~")

                            objTempValue.Append(pstrTokenValue & "~")
                        End If

                        ' A row whose field count equals header field 3 plus 4 carries four
                        ' trailing fields, which are stored as start-of-day figures. For example,
                        ' with header field 3 equal to 20, a 24-field row passes its fields 20 to
                        ' 23.
                        Dim _IntStartFieldforStartOfValue As Int16 = Convert.ToInt16(objPositionHelp.getField(0, 3)) + 4

                        If _IntStartFieldforStartOfValue = objPositionHelp.getRecord(cnt1).Length Then

                            StartOfDayPositions.storeSDBSQtyNAmnt(strUserID, pstrExchg, strTokenKey, strSelect _
                                                                  , CLng(objPositionHelp.getField(cnt1, _IntStartFieldforStartOfValue - 4)) _
                                                                  , CLng(objPositionHelp.getField(cnt1, _IntStartFieldforStartOfValue - 3)) _
                                                                  , CLng(objPositionHelp.getField(cnt1, _IntStartFieldforStartOfValue - 2)) _
                                                                  , CLng(objPositionHelp.getField(cnt1, _IntStartFieldforStartOfValue - 1)) _
                                                                  , adminid, "Y")
                        End If
                    Next


                    Dim NetPLvalue As Double = 0
                    Dim NetMTMvalue As Double = 0
                    ' Sums every entry in the table, not just the rows of this reply.
                    For Each objDataHashValue As DataHashValues In mobjDataHash.Values
                        NetMTMvalue = NetMTMvalue + objDataHashValue.MTM
                        NetPLvalue = NetPLvalue + objDataHashValue.PL
                    Next

                    txtMTM.Text = FormatNumber(NetMTMvalue, 4, TriState.True).Replace(",", "")
                    ' The rounded text just written is passed as the old value and the unrounded
                    ' sum as the new value; SetBackColor picks the colour from the pair.
                    txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), NetMTMvalue)
                    txtPL.Text = FormatNumber(NetPLvalue, 4, TriState.True).Replace(",", "")
                    txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), NetPLvalue)
                    Dim TotalMTMPL As Double = NetMTMvalue + NetPLvalue
                    txtTotal.Text = FormatNumber(TotalMTMPL, 4, TriState.True).Replace(",", "")
                    txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), TotalMTMPL)
                    ' Subscribes only the prefixes first seen in this reply.
                    If objTempValue.ToString.Length > 0 Then
                        sendOpenMBPMessage(objTempValue.ToString, False)
                    End If

                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in MTMToolbar in FillDataHash " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This is to calculate Net MTM 
    ''' </summary>
    ''' <param name="pstrMsg"></param>
    ''' <param name="pblnCreateIntra"></param>
    ''' <param name="pintTotalRecinData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReCalculateValues(ByVal pstrMsg As String, Optional ByVal pblnCreateIntra As Boolean = False, Optional ByRef pintTotalRecinData As Int16 = 0) As Boolean

        ' Parses one position update from header record 0 and rebuilds the carried-forward
        ' quantity, value and average price. If the position's key is already in the table, it
        ' replaces that entry and rewrites the boxes from fresh sums. Returns True only in that
        ' case; False tells the caller to fetch the row. pintTotalRecinData is incremented, never
        ' reset, and can reach 2 only in case 1.
        Dim strBuy As New StringBuilder
        Dim blnIsEquityRecord As Boolean = False

        Dim udtNetPositionReading As New RecordHelper(pstrMsg)

        Try
            mintExchId = udtNetPositionReading.getField(0, 3)
            mintMktId = udtNetPositionReading.getField(0, 6)
            mstrTokenVal = udtNetPositionReading.getField(0, 7)

            mMPCnid = CShort(udtNetPositionReading.getField(0, 8))
            mstruserID = udtNetPositionReading.getField(0, 4)
            mstrAdminUSID = udtNetPositionReading.getField(0, 58)
            mdblPL = CDbl(udtNetPositionReading.getField(0, 33))
            mSDvalue = StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, mintExchId, mintMktId, mstrTokenVal, mstrAdminUSID, "Y")
            ' Example: start-of-day buy 30 and sell 10, with amounts 3000 and 1100, give a net
            ' quantity of 20 and a net amount of 1100 − 3000 = −1900.
            mSdNetAmnt = mSDvalue.SDSellAmount - mSDvalue.SDBuyAmount
            mSdNetQty = mSDvalue.SDBuyQuantity - mSDvalue.SDSellQuantity
            ' With pblnCreateIntra False the selector picks the field group. With True, the N row
            ' is always built from fields 17 to 20 without start-of-day figures. A selector
            ' matching no case leaves the quantity fields as the previous call set them.
            If pblnCreateIntra = False Then
                Select Case mMPCnid
                    Case 1
                        Dim blnIntraAdded As Boolean = False

                        ' Case 1 first tries the Y row, built from fields 21 to 24 with the
                        ' start-of-day net figures added.
                        mlngBuyQty = CLng(udtNetPositionReading.getField(0, 21))
                        mlngSellQty = CLng(udtNetPositionReading.getField(0, 23))
                        mdblBuyVal = CDbl(udtNetPositionReading.getField(0, 22))
                        mdblSellVal = CDbl(udtNetPositionReading.getField(0, 24))
                        mlngBuytrdlmtQty = CLng(udtNetPositionReading.getField(0, 17))
                        mlngSelltrdlmtQty = CLng(udtNetPositionReading.getField(0, 19))

                        ' Any buy or sell quantity in fields 21 and 23, or at start of day,
                        ' produces the Y row. For example, buy 100, sell 40 and a start-of-day net
                        ' of 20 give a carried-forward quantity of 80.
                        If mlngBuyQty > 0 OrElse mlngSellQty > 0 OrElse _
                            (mSDvalue.SDBuyQuantity > 0 OrElse mSDvalue.SDSellQuantity > 0) Then
                            mdblCFVal = ((mdblSellVal - mdblBuyVal) + mSdNetAmnt)
                            mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                            mstrDelIntra = "Y"
                            blnIntraAdded = True

                            pintTotalRecinData += 1
                        End If

                        ' Quantity in fields 17 or 19 counts a second row, although this pass
                        ' builds only the Y row; the caller then runs the N pass.
                        If (mlngBuytrdlmtQty > 0 OrElse mlngSelltrdlmtQty > 0) Then
                            pintTotalRecinData += 1
                        End If

                        ' Without a Y row, the N row is built here from fields 17 to 20 instead.
                        If Not blnIntraAdded Then
                            mlngBuyQty = CLng(udtNetPositionReading.getField(0, 17))
                            mlngSellQty = CLng(udtNetPositionReading.getField(0, 19))
                            mdblBuyVal = CDbl(udtNetPositionReading.getField(0, 18))
                            mdblSellVal = CDbl(udtNetPositionReading.getField(0, 20))
                            mdblCFVal = (mdblSellVal - mdblBuyVal)
                            mlngCfQty = mlngBuyQty - mlngSellQty
                            mstrDelIntra = "N"
                        End If

                    ' Start-of-day quantities and amounts are subtracted from the traded figures,
                    ' then the start-of-day net quantity is added back. The carried-forward
                    ' quantity therefore equals traded buy minus sell: buy 100, sell 40 and
                    ' start-of-day 30 and 10 give 70 − 30 + 20 = 60.
                    Case 3, 4, 6
                        mlngBuyQty = CLng(udtNetPositionReading.getField(0, 21))
                        mlngSellQty = CLng(udtNetPositionReading.getField(0, 23))
                        mdblBuyVal = CDbl(udtNetPositionReading.getField(0, 22))
                        mdblSellVal = CDbl(udtNetPositionReading.getField(0, 24))
                        mlngBuyQty = CLng(mlngBuyQty - mSDvalue.SDBuyQuantity)
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty = CLng(mlngSellQty - mSDvalue.SDSellQuantity)
                        mdblSellVal -= mSDvalue.SDSellAmount
                        mdblCFVal = (mdblSellVal - mdblBuyVal)
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                        mstrDelIntra = "Y"

                    ' Same steps as the case above, but using fields 17 to 20 and flag N.
                    Case 2, 5
                        mlngBuyQty = CLng(udtNetPositionReading.getField(0, 17))
                        mlngSellQty = CLng(udtNetPositionReading.getField(0, 19))
                        mdblBuyVal = CDbl(udtNetPositionReading.getField(0, 18))
                        mdblSellVal = CDbl(udtNetPositionReading.getField(0, 20))
                        mlngBuyQty = CLng(mlngBuyQty - mSDvalue.SDBuyQuantity)
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty = CLng(mlngSellQty - mSDvalue.SDSellQuantity)
                        mdblSellVal -= mSDvalue.SDSellAmount
                        mdblCFVal = (mdblSellVal - mdblBuyVal)
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                        mstrDelIntra = "N"

                End Select
            Else
                mlngBuyQty = CLng(udtNetPositionReading.getField(0, 17))
                mlngSellQty = CLng(udtNetPositionReading.getField(0, 19))
                mdblBuyVal = CDbl(udtNetPositionReading.getField(0, 18))
                mdblSellVal = CDbl(udtNetPositionReading.getField(0, 20))
                mdblCFVal = (mdblSellVal - mdblBuyVal)
                mlngCfQty = mlngBuyQty - mlngSellQty
                mstrDelIntra = "N"
            End If
            ' Average price is the absolute carried-forward value per unit, or 0 when the quantity
            ' is zero. For example, a value of −50000 over a quantity of 100 gives 500.
            mdblCfApr = Math.Abs(IIf(mlngCfQty <> 0, CDbl(mdblCFVal / mlngCfQty), 0))
            mlngBroadLot = CLng(udtNetPositionReading.getField(0, 54))
            ' In the currency market the average price is scaled by 0.0001 and divided by the lot,
            ' and the value is kept to four places. In other markets the average is scaled by
            ' 0.0001 only and the value is kept to two places, so 500 becomes 0.05. P/L is scaled
            ' by 0.0001 in both cases.
            If mintMktId = Constants.General.MKT_CURRENCY_VALUE Then
                If mintExchId = Constants.General.EX_NSE_VALUE Then
                    mlngBroadLot = 1000
                End If
                mdblCfApr = CDbl((mdblCfApr * 0.0001) / mlngBroadLot)
                mdblCFVal = (FormatNumber(mdblCFVal * 0.0001, 4, TriState.True))
                mdblPL = mdblPL * 0.0001
            Else
                mdblCfApr = CDbl(mdblCfApr * 0.0001)
                mdblCFVal = (FormatNumber(mdblCFVal * 0.0001, 2))
                mdblPL = mdblPL * 0.0001
            End If
            ' Key in the same layout as the one built from fetched rows: token, exchange, market,
            ' user and flag, joined by ^.
            strBuy.Append(mstrTokenVal).Append("^").Append(mintExchId).Append("^").Append(mintMktId).Append("^").Append(mstruserID).Append("^").Append(mstrDelIntra)


            'Udpate the calculated value in hashtable
            If mobjDataHash.ContainsKey(strBuy.ToString) Then
                Dim dblLTP As Double = 0

                Dim udtStoredValues As New DataHashValues

                blnIsEquityRecord = True
                Dim dblM2M As Double = 0

                udtStoredValues.CFAPR = mdblCfApr
                udtStoredValues.CFQTY = mlngCfQty
                udtStoredValues.PL = mdblPL

                ' Outside ZALRORO mode, LTP and MTM are stored as 0. The next broadcast for this
                ' token with a non-zero price therefore differs from the stored price and makes
                ' RefreshMTM recompute MTM.
                udtStoredValues.LTP = 0
                udtStoredValues.MTM = 0

                If gblnZALROROSelf OrElse gblnZALROROAll Then
                    'get first value from ZALRORO table: this will connect to the online table for values
                    Dim objCurrentMarketByPrice As CurrentMarketByPrice.structLTPValues = CurrentMarketByPrice.GetLTP(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, mintExchId, mintMktId, mstrTokenVal, gblnZALROROSelf)
                    dblLTP = Convert.ToDouble(objCurrentMarketByPrice.LTP)
                    If Not dblLTP = 0 Then
                        If mintMktId = Constants.General.MKT_CURRENCY_VALUE Then
                            dblLTP = CDbl((dblLTP * 0.001) / mlngBroadLot)
                        Else
                            dblLTP = CDbl((dblLTP * 0.0001) / mlngBroadLot)
                        End If
                    End If

                    ' A long position gains when the price is above the average and a short one
                    ' when it is below, and P/L is then subtracted. For example, LTP 0.06, average
                    ' 0.05, quantity 100, lot 1 and P/L 0 give an MTM of 1.0.
                    If mlngCfQty <> 0 Then
                        If mlngCfQty > 0 Then
                            dblM2M = CDbl((dblLTP - mdblCfApr) * Math.Abs(mlngCfQty) * mlngBroadLot - mdblPL)
                        Else
                            dblM2M = CDbl((mdblCfApr - dblLTP) * Math.Abs(mlngCfQty) * mlngBroadLot - mdblPL)
                        End If
                        udtStoredValues.MTM = dblM2M
                    End If
                    udtStoredValues.LTP = dblLTP
                End If

                ' Remove followed by Add stores the new boxed structure under the same key.
                mobjDataHash.Remove(strBuy.ToString)
                mobjDataHash.Add(strBuy.ToString, udtStoredValues)
                Dim NetMTMvalue As Double = 0
                Dim NetPLvalue As Double = 0
                For Each objDataHashValue As DataHashValues In mobjDataHash.Values
                    NetMTMvalue = NetMTMvalue + objDataHashValue.MTM
                    NetPLvalue = NetPLvalue + objDataHashValue.PL
                Next
                Try
                    txtMTM.Text = FormatNumber(NetMTMvalue, 4, TriState.True).Replace(",", "")
                    txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), NetMTMvalue)
                    txtPL.Text = FormatNumber(NetPLvalue, 4, TriState.True).Replace(",", "")
                    txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), NetPLvalue)
                    Dim TotalMTMPL As Double = NetMTMvalue + NetPLvalue
                    txtTotal.Text = FormatNumber(TotalMTMPL, 4, TriState.True).Replace(",", "")
                    txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), TotalMTMPL)
                Catch ex As Exception
                    Logger.WriteLog("Error while setting Total MTM in SetTotals " & ex.Message)
                End Try
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Recalculate Values" & ex.Message)
        End Try

        ' Also False when parsing fails, because the exception is logged and swallowed before the
        ' key check.
        Return blnIsEquityRecord

    End Function

    ''' <summary>
    ''' This Function is to get Data by calling Servlet from the Server in Auto-Referesh
    ''' </summary>
    ''' <param name="pstrUsID"></param>
    ''' <param name="pstrExch"></param>
    ''' <param name="pstrToken"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataFromServletBySync(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String) As String
        ' Fetches one position synchronously, with no callback, filtered by the user, exchange and
        ' token written into the shared value array. When gblnRefreshBooksOnBroadcast is set, rows
        ' carrying the four trailing fields are stored as start-of-day figures, keyed by the
        ' USERID, EXCH, MKT and SELECT columns. Returns the raw reply, or an empty string if the
        ' request throws.
        Dim strMessage As String = ""

        Try
            mstrValueParameters(Net_Pos_Parameters.USID) = pstrUsID
            mstrValueParameters(Net_Pos_Parameters.Exchange) = pstrExch
            mstrValueParameters(Net_Pos_Parameters.Token) = pstrToken
            strMessage = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, False, "")

            Try
                If gblnRefreshBooksOnBroadcast Then
                    Dim udtNetPositionReading As New RecordHelper(strMessage)
                    ' Skips the start-of-day step when the header is rejected, or when the reply
                    ' holds fewer records than the row count it announces.
                    If udtNetPositionReading.getField(0, 0) = "1" OrElse _
                      udtNetPositionReading.getField(0, 1) = "NULL" OrElse _
                      Not udtNetPositionReading.numberOfRecords >= CDbl(udtNetPositionReading.getField(0, 2)) Then
                        Exit Try
                    End If

                    Dim _IntStartFieldforStartOfValue As Int16 = Convert.ToInt16(udtNetPositionReading.getField(0, 3)) + 4
                    For cnt1 As Integer = Convert.ToInt32(udtNetPositionReading.numberOfRecords - udtNetPositionReading.getField(0, 2)) To udtNetPositionReading.numberOfRecords - 2
                        If _IntStartFieldforStartOfValue = udtNetPositionReading.getRecord(cnt1).Length Then
                            StartOfDayPositions.storeSDBSQtyNAmnt(udtNetPositionReading.getFieldByName(cnt1, "USERID", 1) _
                                                  , udtNetPositionReading.getFieldByName(cnt1, "EXCH", 1) _
                                                  , udtNetPositionReading.getFieldByName(cnt1, "MKT", 1) _
                                                  , udtNetPositionReading.getFieldByName(cnt1, "SELECT", 1) _
                                                  , CLng(udtNetPositionReading.getField(cnt1, _IntStartFieldforStartOfValue - 4)) _
                                                  , CLng(udtNetPositionReading.getField(cnt1, _IntStartFieldforStartOfValue - 3)) _
                                                  , CLng(udtNetPositionReading.getField(cnt1, _IntStartFieldforStartOfValue - 2)) _
                                                  , CLng(udtNetPositionReading.getField(cnt1, _IntStartFieldforStartOfValue - 1)) _
                                                  , udtNetPositionReading.getFieldByName(cnt1, "Dealer Id", 1), "Y")
                        End If
                    Next

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Logs only the current time, not the exception text.
            Logger.WriteLog("Err While Calling servlet Sync in NetPosition " & CStr(Date.Now))
        End Try

        Return strMessage
    End Function

    ''' <summary>
    ''' This function is create DataHash from the message being recieved from the Server
    ''' </summary>
    ''' <param name="pstrResult"></param>
    ''' <remarks></remarks>
    Private Sub FillDataHash(ByVal pstrResult As String)
        ' Response callback for the load-time request. Under the form lock, an accepted reply
        ' throws away the table, both lists, the token string and the totals, then rebuilds them
        ' while summing the totals. SetTotals runs even for a rejected reply, which then shows the
        ' totals as they were. Finally every known token is subscribed with OPENMBP.
        SyncLock Me

            Try
                Dim objKeys As StringBuilder = New StringBuilder

                Dim objPositionHelp As RecordHelper = New RecordHelper(pstrResult)
                If Not (objPositionHelp.getField(0, 0) = "1" Or objPositionHelp.getField(0, 1) = "NULL") Then
                    mobjTokenColl = New ArrayList
                    mobjRefreshTokenColl = New ArrayList
                    mobjDataHash = New Hashtable
                    mobjTokenstring.Length = 0
                    mdblM2MTotal = 0
                    mdblPLTotal = 0
                    Dim _IntNumberofRowsInBroadcast As Integer = objPositionHelp.getField(0, 2)
                    If _IntNumberofRowsInBroadcast > 0 Then
                        Dim dblM2M As Double = 0
                        Dim dblPL As Double = 0
                        Dim dblM2MTotal As Double = 0
                        Dim dblPLTotal As Double = 0
                        Dim dblCfAvPr As Double = 0
                        Dim dblCfQty As Double = 0
                        Dim dblCMP As Double = 0

                        For cnt1 As Integer = Convert.ToInt32(objPositionHelp.numberOfRecords - objPositionHelp.getField(0, 2)) To objPositionHelp.numberOfRecords - 2
                            Dim strMkt As String = objPositionHelp.getFieldByName(cnt1, "Mkt", 1)
                            ' Rows in the currency market are rounded to four places and others to
                            ' two, before they are added to the totals and stored.
                            If strMkt = Constants.General.MKT_CURRENCY_VALUE Then
                                dblM2M = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "M2M", 1)), 4, TriState.True)
                                dblM2MTotal += dblM2M
                                dblPL = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "P/L", 1)), 4, TriState.True)
                                dblPLTotal += dblPL
                                dblCfAvPr = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "C/F Av Pr", 1)), 4, TriState.True)
                            Else
                                dblM2M = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "M2M", 1)), 2, TriState.True)
                                dblM2MTotal += dblM2M
                                dblPL = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "P/L", 1)), 2, TriState.True)
                                dblPLTotal += dblPL
                                dblCfAvPr = FormatNumber(CDbl(objPositionHelp.getFieldByName(cnt1, "C/F Av Pr", 1)), 2, TriState.True)
                            End If

                            dblCfQty = CDbl(objPositionHelp.getFieldByName(cnt1, "C/F Qty", 1))
                            dblCMP = CDbl(objPositionHelp.getFieldByName(cnt1, "CMP", 1))
                            Dim pstrExchg As String = objPositionHelp.getFieldByName(cnt1, "Exch", 1)
                            Dim strSelect As String = objPositionHelp.getFieldByName(cnt1, "Select", 1)
                            Dim strUserID As String = objPositionHelp.getFieldByName(cnt1, "UserId", 1)
                            Dim adminid As String = objPositionHelp.getFieldByName(cnt1, "Dealer Id", 1)
                            Dim strDelIntra As String = objPositionHelp.getFieldByName(cnt1, "Del/Intra Day", 1)
                            strDelIntra = IIf(strDelIntra = "Intra" OrElse strDelIntra = "N", "N", "Y")

                            objKeys = Nothing
                            objKeys = New StringBuilder
                            objKeys.Append(strSelect)
                            objKeys.Append("^")
                            objKeys.Append(pstrExchg)
                            objKeys.Append("^")
                            objKeys.Append(strMkt)
                            Dim pstrTokenValue As String = objKeys.ToString


                            Dim udtStoredValues As New DataHashValues
                            udtStoredValues.CFQTY = dblCfQty
                            udtStoredValues.CFAPR = dblCfAvPr
                            udtStoredValues.LTP = dblCMP
                            udtStoredValues.MTM = dblM2M
                            udtStoredValues.PL = dblPL

                            ' A duplicate key makes Add throw. The row is then logged and its
                            ' token and start-of-day handling are skipped, although its MTM and
                            ' P/L were already added to the totals above.
                            Try
                                mobjDataHash.Add(pstrTokenValue & "^" & strUserID & "^" & strDelIntra, udtStoredValues)

                                If Not mobjTokenColl.Contains(pstrTokenValue) Then
                                    mobjRefreshTokenColl.Add(pstrTokenValue)
                                    mobjTokenColl.Add(pstrTokenValue)
                                    mobjTokenstring.Append(pstrTokenValue & "~")
                                End If

                                Dim _IntStartFieldforStartOfValue As Int16 = Convert.ToInt16(objPositionHelp.getField(0, 3)) + 4

                                If _IntStartFieldforStartOfValue = objPositionHelp.getRecord(cnt1).Length Then
                                    StartOfDayPositions.storeSDBSQtyNAmnt(strUserID, pstrExchg, strMkt, strSelect _
                                                                          , CLng(objPositionHelp.getField(cnt1, _IntStartFieldforStartOfValue - 4)) _
                                                                          , CLng(objPositionHelp.getField(cnt1, _IntStartFieldforStartOfValue - 3)) _
                                                                          , CLng(objPositionHelp.getField(cnt1, _IntStartFieldforStartOfValue - 2)) _
                                                                          , CLng(objPositionHelp.getField(cnt1, _IntStartFieldforStartOfValue - 1)) _
                                                                          , adminid, "Y")

                                End If
                            Catch ex As Exception
                                Logger.WriteLog("Error in MTMToolbar in FillDataHash loop " & ex.Message)
                                Logger.WriteLog("Current Key in DataHash " & pstrTokenValue & "^" & strUserID & "^" & strDelIntra)
                            End Try
                        Next

                        mdblM2MTotal = dblM2MTotal
                        mdblPLTotal = dblPLTotal
                    End If
                End If
                SetTotals()
                If mobjTokenstring.ToString.Length > 0 Then
                    sendOpenMBPMessage(mobjTokenstring.ToString, False)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in MTMToolbar in FillDataHash " & ex.Message)
            End Try
        End SyncLock

    End Sub
    ''' <summary>
    ''' This Function will return the messagestring for OPENMBP message
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenMessage() As String
        ' Builds OPENMBP|user|login key|tokens from every subscribed prefix, or returns an empty
        ' string when none is known.
        If mobjTokenstring IsNot Nothing AndAlso mobjTokenstring.Length > 0 Then
            Return ("OPENMBP" & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & mobjTokenstring.ToString)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' This function will send the openmbp message to the server
    ''' </summary>
    ''' <param name="pstrTokens"></param>
    ''' <param name="pblnForceSendAllTokens"></param>
    ''' <remarks></remarks>
    Public Sub sendOpenMBPMessage(ByVal pstrTokens As String, Optional ByVal pblnForceSendAllTokens As Boolean = False)
        ' Sends OPENMBP|user|login key|tokens over the socket. pstrTokens is used as given, unless
        ' it is Nothing or pblnForceSendAllTokens is set; in those cases the full token string is
        ' sent. Any failure is swallowed.
        Try
            Dim strSend As String
            Dim objTempValue As StringBuilder = New StringBuilder

            If pstrTokens Is Nothing Then
                pstrTokens = mobjTokenstring.ToString
            End If
            objTempValue.Append("OPENMBP" & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|")
            If Not pblnForceSendAllTokens Then
                objTempValue.Append(pstrTokens)

            Else
                ' When forcing, a missing token string triggers a fresh ListNetPosition request
                ' before the string is read.
                If mobjTokenstring Is Nothing Then
                    GetDataByCallingServlet()
                End If

                pstrTokens = mobjTokenstring.ToString
                objTempValue.Append(pstrTokens)
            End If
            strSend = objTempValue.ToString
            SendMessagesOverSocket(strSend)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For the Close Message For MTM Closing
    ''' </summary>
    ''' <remarks>This function will send the close mbp message to the server</remarks>
    Private Sub sendCloseMBPMessage()
        ' Releases subscriptions on close. A token from mobjTokenColl is left out of CLOSEMBP if
        ' the visible market-by-price window shows it, the visible net position popup holds it,
        ' or, with auto quote entry on, quote strategies hold it. Nothing is sent when every token
        ' is still in use, and errors are swallowed.
        Try
            'Checking that if MTM is open or not and if opened then if mbp is open or not
            If mobjTokenColl IsNot Nothing AndAlso mobjTokenColl.Count > 0 Then
                Dim objMessage As StringBuilder = New StringBuilder
                Dim strDefaultToken = ""
                Dim strAlterNateToken = ""

                If gfrmMarketByPrice IsNot Nothing AndAlso gfrmMarketByPrice.Visible Then
                    ' The market-by-price token string is split on '~' and each entry on '|'.
                    ' Parts 2, 4 (converted to an exchange id) and 0 are joined with ^ into a
                    ' token to keep. A second entry is read only when the split yields exactly two
                    ' parts.
                    Dim strFields As String() = gfrmMarketByPrice.TokenString.Split("~"c)
                    Dim strmbpdata As String() = strFields(0).Split("|"c)
                    objMessage.Append(strmbpdata(2))
                    objMessage.Append("^")
                    objMessage.Append(gobjUtilityEMS.GetExchangeId(strmbpdata(4)))
                    objMessage.Append("^")
                    objMessage.Append(strmbpdata(0))
                    strDefaultToken = objMessage.ToString
                    If strFields.Length = 2 Then
                        strmbpdata = strFields(1).Split("|"c)
                        objMessage = Nothing
                        objMessage = New StringBuilder
                        objMessage.Append(strmbpdata(2))
                        objMessage.Append("^")
                        objMessage.Append(gobjUtilityEMS.GetExchangeId(strmbpdata(4)))
                        objMessage.Append("^")
                        objMessage.Append(strmbpdata(0))
                        strAlterNateToken = objMessage.ToString
                    End If
                    strmbpdata = Nothing
                    strFields = Nothing
                End If
                Dim objTokenColl As ArrayList = Nothing
                Dim objTempColl As ArrayList = Nothing
                If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                    Dim objnetPositionPopup As frmListNetPosition
                    objnetPositionPopup = CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)
                    If objnetPositionPopup.Visible AndAlso objnetPositionPopup.TokenColl IsNot Nothing Then
                        objTempColl = objnetPositionPopup.TokenColl
                    End If
                End If

                objTokenColl = Nothing
                If gblnAutoQuoteEntry Then
                    Try
                        If gobjfrmQuoteStrategies IsNot Nothing AndAlso frmQuoteStrategies.TokenColl IsNot Nothing Then
                            objTokenColl = frmQuoteStrategies.TokenColl
                        End If
                    Catch ex As Exception

                    End Try

                End If
                If objTokenColl Is Nothing Then
                    objTokenColl = New ArrayList
                End If

                Dim sSBToken As StringBuilder = New StringBuilder
                ' Each token is compared as a whole string against the kept tokens and both keep
                ' lists.
                For i As Integer = 0 To mobjTokenColl.Count - 1
                    If Not CStr(mobjTokenColl(i)) = strDefaultToken AndAlso Not CStr(mobjTokenColl(i)) = strAlterNateToken Then
                        If objTempColl IsNot Nothing Then
                            If Not objTempColl.Contains(mobjTokenColl(i)) Then
                                If Not objTokenColl.Contains(mobjTokenColl(i)) Then
                                    sSBToken.Append(mobjTokenColl(i) & "~")
                                End If
                            End If
                        Else
                            If Not objTokenColl.Contains(mobjTokenColl(i)) Then
                                sSBToken.Append(mobjTokenColl(i) & "~")
                            End If
                        End If
                    End If
                Next
                If Not String.IsNullOrWhiteSpace(sSBToken.ToString) Then
                    objMessage = Nothing
                    objMessage = New StringBuilder
                    objMessage.Append("CLOSEMBP" & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & sSBToken.ToString)
                    Dim strMessage As String = objMessage.ToString
                    ' Lists every released token in one message and also writes it to the log.
                    SendMessagesOverSocket(strMessage)

                    Logger.WriteLog("From MTM Toolbar " & strMessage)
                    strMessage = Nothing
                    sSBToken = Nothing
                    objMessage = Nothing
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This Message is to do Edit the Broadcast tokens for which it called , variable are declared in the beginning
    ''' </summary>
    ''' <param name="pstrBroadCastMsg"></param>
    ''' <remarks></remarks>
    Public Sub UpdateOnlineMTM(ByVal pstrBroadCastMsg As String)
        ' Handles only messages whose first two characters equal the market-by-price identifier.
        ' RefreshMTM is run on the form's thread through BeginInvoke, and the calling thread polls
        ' every 5 ms until it finishes, then calls EndInvoke. The caller therefore waits for the
        ' recalculation. A message shorter than two characters throws on Substring and is only
        ' logged.
        Try
            Dim DataDelegate As DataUpdate
            If pstrBroadCastMsg.Substring(0, 2) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
                DataDelegate = New DataUpdate(AddressOf RefreshMTM)
                IAsyncResult = Me.BeginInvoke(DataDelegate, New Object() {pstrBroadCastMsg})
                While Not IAsyncResult.IsCompleted
                    System.Threading.Thread.Sleep(5)
                End While
                Me.EndInvoke(IAsyncResult)
                DataDelegate = Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in UpdateOnlineMTM " & ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Has the same signature as RefreshMTM so that UpdateOnlineMTM can pass RefreshMTM to
    ''' BeginInvoke.
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)

    Private Sub refreshValues()

    End Sub

    ''' <summary>
    ''' Refresh Mark To Market
    ''' </summary>
    ''' <param name="pstrBroadCastMsg"></param>
    ''' <remarks></remarks>
    Public Sub RefreshMTM(ByVal pstrBroadCastMsg As String)
        ' Recomputes MTM for every stored row whose key starts with the broadcast's token, then
        ' rebuilds both totals from all rows and writes the boxes. It takes the same form lock as
        ' FillDataHash and AutoRefresh.
        SyncLock Me
            Try

                ' Places the fixed prefix in front of the broadcast, so that every broadcast field
                ' below is read from record 2.
                pstrBroadCastMsg = "0|~0|1|54~" & pstrBroadCastMsg
                Dim udtCustomerBidOfferBook As RecordHelper = New RecordHelper(pstrBroadCastMsg)

                Dim dblCfQty As Double = 0
                Dim dblCfAvPr As Double = 0
                Dim dblLTPOLD As Double = 0
                Dim dblBuyNet As Double = 0
                Dim dblPL As Double = 0
                Dim objTempValue As New Text.StringBuilder
                Dim pstrTokenValue As String = ""

                ' Builds the token from fields 4, 2 and 3, in the Select^Exch^Mkt order used in
                ' the keys. Field 3 is also read as the market id, and field 8 as the last price.
                objTempValue.Append(udtCustomerBidOfferBook.getField(2, 4))
                objTempValue.Append("^")
                objTempValue.Append(udtCustomerBidOfferBook.getField(2, 2))
                objTempValue.Append("^")
                objTempValue.Append(udtCustomerBidOfferBook.getField(2, 3))

                pstrTokenValue = objTempValue.ToString
                Dim intMktId As Integer = CInt(udtCustomerBidOfferBook.getField(2, 3))
                Dim strLTP As String = udtCustomerBidOfferBook.getField(2, 8)

                ' An empty price leaves the totals and the boxes untouched.
                If Not strLTP = "" Then
                    ' Lot size comes from field 70, or from field 64 when field 70 is missing or
                    ' not numeric.
                    Dim strLotSize As String = udtCustomerBidOfferBook.getField(2, 70)
                    If strLotSize Is Nothing OrElse Not IsNumeric(strLotSize) Then
                        strLotSize = udtCustomerBidOfferBook.getField(2, 64)
                    End If

                    If Not (mobjRefreshTokenColl Is Nothing OrElse mobjRefreshTokenColl.Count <= 0 OrElse _
                                      mobjDataHash Is Nothing OrElse mobjDataHash.Count <= 0) Then
                        ' A token not subscribed from this window skips the recalculation, but the
                        ' boxes are still rewritten from the current totals.
                        If (mobjRefreshTokenColl.Contains(pstrTokenValue)) Then
                            mdblM2MTotal = 0
                            mdblPLTotal = 0
                            cloneDataHash.Clear()
                            cloneDataHash = mobjDataHash.Clone

                            For Each strKey As String In cloneDataHash.Keys

                                Dim udtStoredValues As DataHashValues = CType(mobjDataHash.Item(strKey), DataHashValues)
                                dblBuyNet = udtStoredValues.MTM
                                dblPL = udtStoredValues.PL
                                ' Rows of other tokens contribute their stored MTM and P/L
                                ' unchanged.
                                If strKey.StartsWith(pstrTokenValue) Then

                                    dblCfQty = udtStoredValues.CFQTY
                                    dblCfAvPr = udtStoredValues.CFAPR
                                    dblLTPOLD = udtStoredValues.LTP
                                    dblPL = udtStoredValues.PL

                                    ' Recomputes only when the price has moved and the quantity is
                                    ' non-zero; otherwise the stored MTM is reused.
                                    If dblLTPOLD <> CDbl(strLTP) Then
                                        If dblCfQty <> 0 Then
                                            If dblCfQty > 0 Then
                                                ' Example: long 50 at an average of 100, price 102
                                                ' and lot 1 give 2 × 50 × 1 = 100. The result is
                                                ' rounded to four places in the currency market and
                                                ' two otherwise, then P/L 20 is subtracted, so 80 is
                                                ' stored.
                                                dblBuyNet = CDbl((CDbl(strLTP) - dblCfAvPr) * Math.Abs(dblCfQty) * CDbl(strLotSize))
                                            Else
                                                dblBuyNet = CDbl((dblCfAvPr - CDbl(strLTP)) * Math.Abs(dblCfQty) * CDbl(strLotSize))
                                            End If

                                            If intMktId = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                                dblBuyNet = FormatNumber(dblBuyNet, 4, TriState.True)
                                            Else
                                                dblBuyNet = FormatNumber(dblBuyNet, 2, TriState.True)
                                            End If

                                            ' P/L is subtracted here and added back when the total
                                            ' is formed, so Total shows the gross figure: 80 + 20
                                            ' = 100 for the example above.
                                            dblBuyNet = dblBuyNet - dblPL
                                            udtStoredValues.LTP = CDbl(strLTP)
                                            udtStoredValues.MTM = dblBuyNet
                                            mobjDataHash.Item(strKey) = udtStoredValues
                                        End If
                                    End If
                                End If
                                mdblM2MTotal += dblBuyNet
                                mdblPLTotal += dblPL
                                ' Returning here skips both the remaining rows and the box update,
                                ' so the totals stay partial until the next matching broadcast
                                ' rebuilds them from zero.
                                If mblnIsRefreshing Then Exit Sub
                            Next
                        End If

                        Try
                            txtMTM.Text = FormatNumber(mdblM2MTotal, 4, TriState.True).Replace(",", "")
                            txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), mdblM2MTotal)
                            txtPL.Text = FormatNumber(mdblPLTotal, 4, TriState.True).Replace(",", "")
                            txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), mdblPLTotal)
                            Dim TotalMTMPL As Double = mdblM2MTotal + mdblPLTotal
                            txtTotal.Text = FormatNumber(TotalMTMPL, 4, TriState.True).Replace(",", "")
                            txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), TotalMTMPL)
                        Catch ex As Exception
                            Logger.WriteLog("Error while setting Total MTM in SetTotals " & ex.Message)
                        End Try
                    End If

                End If
                pstrTokenValue = Nothing
                udtCustomerBidOfferBook = Nothing
            Catch ex As Exception
                Logger.WriteLog("Error while calculating MTM from RefreshMTM Function " & ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' This function is to Set the total MTM and PL
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTotals()
        ' Writes the stored totals into the three boxes, rounded to four places with group commas
        ' removed. Each colour comes from SetBackColor, given the written text and the unrounded
        ' total.
        Try
            txtMTM.Text = FormatNumber(mdblM2MTotal, 4, TriState.True).Replace(",", "")
            txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), mdblM2MTotal)
            txtPL.Text = FormatNumber(mdblPLTotal, 4, TriState.True).Replace(",", "")
            txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), mdblPLTotal)
            Dim TotalMTMPL As Double = mdblM2MTotal + mdblPLTotal
            txtTotal.Text = FormatNumber(TotalMTMPL, 4, TriState.True).Replace(",", "")
            txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), TotalMTMPL)
        Catch ex As Exception
            Logger.WriteLog("Error while setting Total MTM in SetTotals " & ex.Message)
        End Try
    End Sub
    Private Function SetBackColor(ByVal pintOldValue As Double, ByVal pintNewValue As Double) As System.Drawing.Color
        ' A negative new value gives red. Otherwise a new value above the old one gives blue,
        ' below gives red, and equal gives blue. Callers pass a box's freshly rounded text as the
        ' old value, so 12.5 against 12.5000 gives blue. An empty colour is returned only if an
        ' exception is caught.
        Try
            If Not Math.Abs(pintNewValue) = pintNewValue Then
                Return Color.Red
            ElseIf pintNewValue > pintOldValue Then
                Return Color.Blue
            ElseIf pintNewValue < pintOldValue Then
                Return Color.Red
            End If

            Return Color.Blue
        Catch ex As Exception
            Logger.WriteLog("Error while setting BackColor from SetBackColor " & ex.Message)
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' The labels and boxes pass their mouse events here, so the small window is dragged by any of
    ''' them: the press keeps the window's offset from the pointer, a left-button move keeps it.
    ''' </summary>
    Private Sub frmMTMPL_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        mouse_offset = New Point(Me.Left - Control.MousePosition.X, Me.Top - Control.MousePosition.Y)
    End Sub

    Private Sub frmMTMPL_MouseMOve(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Only a left-button move drags the window, to the pointer position plus the stored
        ' offset. For example, a window left of 300 pressed at pointer 320 gives an offset of −20,
        ' so a pointer at 400 puts the window at 380.
        If e.Button = MouseButtons.Left Then
            newLocation = Control.MousePosition
            newLocation.Offset(mouse_offset.X, mouse_offset.Y)
            Me.Location = newLocation
        End If
    End Sub
    Private Sub frmMTMPL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The parameter arrays must be filled before the request that sends them. FillDataHash
        ' then builds the table from the reply, and the window is placed from its saved settings.
        SetNameParameters()
        SetValueParameters()

        GetDataByCallingServlet()
        SetSizeNLoc()
    End Sub

    Private Sub frmMTMPL_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Releases subscriptions while mobjTokenColl is still filled, then saves the window
        ' position. It then empties and drops both hashtables and aborts the thread if one was
        ' set. Exceptions are swallowed, so closing is not interrupted.
        Try
            sendCloseMBPMessage()
            SaveWinSizenLoc()
            cloneDataHash.Clear()
            If Not mobjDataHash Is Nothing Then
                mobjDataHash.Clear()
            End If
            mobjDataHash = Nothing
            cloneDataHash = Nothing
            If Not mtmThread Is Nothing Then
                mtmThread.Abort()
                mtmThread = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SetSizeNLoc()
        Dim pobjHashTable As Hashtable

        ' ZALRORO mode uses the SQL store, and otherwise gobjSQLLiteUserScreenFieldsCon is used.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            ' Reads the saved window settings for the logged-in user from the store matching the
            ' current mode.
            pobjHashTable = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
        Else
            pobjHashTable = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        End If

        ' Only the location saved under ONLINEMTM is applied, not the size. Without a saved entry,
        ' the window's left edge goes to half of the main window's width, at top 1.
        If Not (pobjHashTable Is Nothing) AndAlso pobjHashTable.ContainsKey("ONLINEMTM") Then
            Dim pobjWindowLocationAndSize As WindowLocationAndSize
            pobjWindowLocationAndSize = CType(pobjHashTable.Item("ONLINEMTM"), WindowLocationAndSize)
            Location = pobjWindowLocationAndSize.Location

            pobjWindowLocationAndSize = Nothing
            pobjHashTable.Clear()
            pobjHashTable = Nothing
        Else
            Me.Left = CInt(gfrmMDIMain.Width / 2)
            Me.Top = 1
        End If

    End Sub


    Private Sub SaveWinSizenLoc()
        Try
            Dim pobjWindowLocationAndSize As WindowLocationAndSize
            Dim pobjHashtable As Hashtable


            pobjHashtable = New Hashtable

            ' Saves both location and size under ONLINEMTM, in the store chosen the same way as
            ' when loading; errors are swallowed.
            pobjWindowLocationAndSize = New WindowLocationAndSize("ONLINEMTM", Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
            pobjHashtable.Add("ONLINEMTM", pobjWindowLocationAndSize)

            If gblnZALROROSelf OrElse gblnZALROROAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, pobjHashtable, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, pobjHashtable, False)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub lblMTM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMTM.MouseUp, txtTotal.MouseUp, lblPL.MouseUp, txtPL.MouseUp, lblTotal.MouseUp, txtMTM.MouseUp
        ' One handler covers mouse-up on all six labels and boxes and resets the click flag.
        mblnClick = False
    End Sub
End Class
