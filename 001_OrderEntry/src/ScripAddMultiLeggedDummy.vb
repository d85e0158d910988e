' Hosts a stack of per-leg ScriptAddControl children for picking the contracts of one multi-leg
' market watch row, checks them, and sends the chosen legs off as a new row. Callers set
' NumberOfLegs, BussinessLogic and, optionally, Markets, Exchanges and LegNames, then call
' AddLegs, which builds or reuses one child per leg and stores it in
' mobjScriptAddControlCollection keyed by its leg index. Enter, btnAdd_Click or the validate
' methods check the legs in turn and raise InvalidSelection at the first failure, or a
' ValidationFinished event. SetData then runs sendDataToTomcat on its own STA thread, which either
' asks a handler for the row data or posts name/value pairs built from every leg, and passes the
' reply to AddRow or ErrorOccured.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading
Imports Ralvelio.Controls.AdvanceDataGridView
Imports System.Reflection
Imports Utilities.ErrorHandler
Imports Utilities

Public Class ScripAddMultiLeggedDummy
    ''' <summary>
    ''' Count of legs that AddLegs builds and that sendDataToTomcat reports as "rowcount"; it must
    ''' be set before AddLegs is called.
    ''' </summary>
    Dim mintNumberOfLegs As Integer = 1
    ''' <summary>
    ''' Maps an Integer leg index (0 to NumberOfLegs-1) to its ScriptAddControl. Lookups use
    ''' Hashtable key equality, so a boxed Integer 0 finds leg 0, but a Long or the string "0" does
    ''' not.
    ''' </summary>
    Public mobjScriptAddControlCollection As Collections.Hashtable ' can be an arraylist
    Private mintMarketWatchId As Integer
    Private mintLegId As Integer
    Private mstrSeries As String = ""
    Private mstrSymbol As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    Private mlngExpiryDate As Long
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    Private mintRowNo As Integer
    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mfrmContractSearchForm As Search.frmSearchContracts
    Private mfrmSecuritySearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' Relative path that sendDataToTomcat passes to GetDataFromServer when the row is not kept
    ''' locally.
    ''' </summary>
    Private Const mstrURL As String = "/AddArbitrageMarketWatchTokens"
    ''' <summary>
    ''' Name of the first pair in the posted data; its value is the leg count.
    ''' </summary>
    Private Const mstrRowCount As String = "rowcount"
    ''' <summary>
    ''' Per-leg market codes, indexed by leg position and read by AddLegs; an entry of "" or "0"
    ''' leaves that leg's market unset.
    ''' </summary>
    Private mstrMarketList As New ArrayList
    ''' <summary>
    ''' Per-leg exchange codes, indexed like mstrMarketList; an entry of "" or "0" makes the leg
    ''' fall back to gstrDefaultExchange.
    ''' </summary>
    Private mstrExchangeList As New ArrayList
    Private mstrNameList As New ArrayList

#Region "Properties"

    Public Property RowNo() As Integer
        Get
            Return mintRowNo
        End Get
        Set(ByVal value As Integer)
            mintRowNo = value
        End Set
    End Property

    Public Property Markets() As ArrayList
        Get
            Return mstrMarketList
        End Get
        Set(ByVal value As ArrayList)
            mstrMarketList = value
        End Set
    End Property

    Public Property Exchanges() As ArrayList
        Get
            Return mstrExchangeList
        End Get
        Set(ByVal value As ArrayList)
            mstrExchangeList = value
        End Set
    End Property

    Public Property LegNames() As ArrayList
        Get
            Return mstrNameList
        End Get
        Set(ByVal value As ArrayList)
            mstrNameList = value
        End Set
    End Property

    Public Property NumberOfLegs() As Integer
        Get
            Return mintNumberOfLegs
        End Get
        Set(ByVal Value As Integer)
            mintNumberOfLegs = Value
        End Set
    End Property


    Public Property BussinessLogic() As Utilities.BusinessLogic
        Get
            BussinessLogic = mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            mobjBusinessLogic = Value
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

    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal value As String)
            mstrInstrumentName = value
        End Set
    End Property

    Public Property ExipiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
        Set(ByVal value As String)
            mstrExpiryDate = value
        End Set
    End Property

    Public Property ExipiryDateLong() As Long
        Get
            Return mlngExpiryDate
        End Get
        Set(ByVal value As Long)
            mlngExpiryDate = value
        End Set
    End Property

    Public Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
        Set(ByVal value As String)
            mstrStrikePrice = value
        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal value As String)
            mstrOptionType = value
        End Set
    End Property

    Public Property LegID() As Integer
        Get
            Return mintLegId
        End Get
        Set(ByVal value As Integer)
            mintLegId = value
        End Set
    End Property


    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal value As String)
            mstrSeries = value
        End Set
    End Property


    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal value As String)
            mstrSymbol = value
        End Set
    End Property


#End Region


    ''' <summary>
    ''' Names the twelve per-leg fields in the order GetNamesArray and GetValuesArray place them;
    ''' ARRAY_SIZE evaluates to 12, the number of pairs per leg.
    ''' </summary>
    Private Enum Parameters
        MWTMWID
        Segment
        Exchange
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        RowNo
        LegId
        ARRAY_SIZE
    End Enum

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponentCustomComponents()


    End Sub


    ''' <summary>
    ''' Receives the raw record text returned for an added row, after its first field has matched
    ''' the success flag.
    ''' </summary>
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)

    Public Event SetRowNumber()

    Public Event ValidationFinished()

    Public Event ValidationFinishedForOrderEntry(ByVal pstrF1F2 As String)

    Public Event InvalidSelection(ByVal pstrMsg As String)

    Public Event ErrorOccured(ByVal pstrErrMsg As String)

    Public Event AddRow As OnAddScript

    ''' <summary>
    ''' Raised ByRef when the market watch is local, so a handler can supply the reply text in place
    ''' of a server call.
    ''' </summary>
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)

    Private Sub InitializeComponentCustomComponents()

        mobjScriptAddControlCollection = New Collections.Hashtable

    End Sub


    ''' <summary>
    ''' Runs once per leg, from 0 to NumberOfLegs-1. Each non-empty list (exchanges, markets, names)
    ''' must hold at least NumberOfLegs entries, because it is indexed by leg position without a
    ''' bounds check. How the new child is used depends on how many controls are already in the
    ''' collection: exactly as many as legs means the existing controls are reused, more means the
    ''' new one is set up by leg count, and fewer means it is added as built. This method does
    ''' nothing while in the designer.
    ''' </summary>
    Public Sub AddLegs()

        Dim intCount As Integer = 0
        Dim intHeight As Integer = 0

        If Not Me.DesignMode Then
            For intCount = 0 To mintNumberOfLegs - 1
                Dim objScriptControl As New ScriptAddControl
                objScriptControl.BusinessLogic = mobjBusinessLogic
                objScriptControl.LegID = CInt(intCount)
                ' With Exchanges = {"", "2"}, leg 0 gets gstrDefaultExchange and leg 1 gets "2".
                If Not mstrExchangeList Is Nothing AndAlso mstrExchangeList.Count > 0 AndAlso mstrExchangeList(intCount) <> "" AndAlso CStr(mstrExchangeList(intCount)) <> "0" Then
                    objScriptControl.Exchange = mstrExchangeList(intCount)
                Else
                    objScriptControl.Exchange = gstrDefaultExchange
                End If
                AddHandler objScriptControl.MyKeyDown, AddressOf InvokeKeyDown
                If Not gblnUse_ISIN_4_CombinedMBP Then
                    AddHandler objScriptControl.EquitySymbolChanged, AddressOf ReceiveEquitySymbolChangedEvent
                End If

                If Not mstrMarketList Is Nothing AndAlso mstrMarketList.Count > 0 AndAlso mstrMarketList(intCount) <> "" AndAlso CStr(mstrMarketList(intCount)) <> "0" Then
                    ' Only the equity market switches the visible selector. Other markets keep
                    ' whatever selector visibility the child already has.
                    If mstrMarketList(intCount) = Constants.General.MKT_EQUITY_VALUE Then
                        objScriptControl.ctlContractSelector.Visible = False
                        objScriptControl.ctlEQContractSelector.Visible = True
                        objScriptControl.ctlSlbContractSelector.Visible = False
                        objScriptControl.ctlRepoContractSelector.Visible = False
                    End If
                    objScriptControl.Market = mstrMarketList(intCount)
                End If

                If Not mstrNameList Is Nothing AndAlso mstrNameList.Count > 0 AndAlso mstrNameList(intCount) <> "" Then
                    objScriptControl.LegName = mstrNameList(intCount)
                End If

                ' The collection already has one control per leg, so the fresh child is replaced
                ' by the stored control for this LegID. That control is reset, and the exchange,
                ' market and name assigned above are not applied to it.
                If Not mobjScriptAddControlCollection Is Nothing AndAlso mobjScriptAddControlCollection.Count = mintNumberOfLegs Then

                    objScriptControl = mobjScriptAddControlCollection.Item(objScriptControl.LegID)

                    ' A single leg is named "SingleLeg" so GetValuesArray can find it among
                    ' Controls, and it is locked to the default exchange and market. Multi-leg
                    ' controls stay editable.
                    If mintNumberOfLegs = 1 Then
                        objScriptControl.Name = "SingleLeg"
                        objScriptControl.PopulateControls()
                        objScriptControl.SetExchangeReadOnly = True
                        objScriptControl.SetMarketReadOnly = True
                        objScriptControl.cboContractType.Enabled = True
                        objScriptControl.SetContractType()
                        objScriptControl.SetDefaultExchange()
                        objScriptControl.SetDefaultMarket()
                    Else
                        objScriptControl.SetExchangeReadOnly = False
                        objScriptControl.SetMarketReadOnly = False
                        objScriptControl.SetContractType()
                        objScriptControl.SetExchange()
                        objScriptControl.SetMarket()
                    End If

                    MyBase.Controls.Add(objScriptControl)

                ElseIf Not mobjScriptAddControlCollection Is Nothing AndAlso mobjScriptAddControlCollection.Count > mintNumberOfLegs Then
                    If mintNumberOfLegs = 1 Then
                        objScriptControl.Name = "SingleLeg"
                        objScriptControl.SetExchangeReadOnly = True
                        objScriptControl.SetMarketReadOnly = True
                        objScriptControl.SetContractType()
                        objScriptControl.SetDefaultExchange()
                        objScriptControl.SetDefaultMarket()
                        objScriptControl.SetValuesToControl()
                    Else
                        objScriptControl.SetContractType()
                        objScriptControl.SetExchange()
                        objScriptControl.SetMarket()
                        objScriptControl.SetExchangeReadOnly = False
                        objScriptControl.SetMarketReadOnly = False
                    End If
                    MyBase.Controls.Add(objScriptControl)

                Else
                    MyBase.Controls.Add(objScriptControl)
                End If
                objScriptControl.Dock = DockStyle.Top
                objScriptControl.AutoScroll = True
                objScriptControl.Visible = True

                ' Stores the child under its LegID. An existing entry is overwritten, so the key
                ' set stays 0 to NumberOfLegs-1.
                If Not mobjScriptAddControlCollection Is Nothing Then

                    If mobjScriptAddControlCollection.ContainsKey(
                    objScriptControl.LegID) = True Then
                        mobjScriptAddControlCollection.Item(objScriptControl.LegID) = objScriptControl
                    Else
                        mobjScriptAddControlCollection.Add(objScriptControl.LegID, objScriptControl)
                    End If

                End If

                intHeight = intHeight + objScriptControl.Height
            Next
        End If
    End Sub

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)
    Public Event ScripSearchControlVisible()

    ''' <summary>
    ''' Forwards a symbol change from a child only when it is non-empty after trimming. This handler
    ''' is attached only when gblnUse_ISIN_4_CombinedMBP is False.
    ''' </summary>
    Private Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If
    End Sub

    Public Sub Clear()

    End Sub

    Public Sub InvokeKeyDown(ByVal e As KeyEventArgs)

        If e.KeyCode = Windows.Forms.Keys.Enter Then
        End If

    End Sub

    ''' <summary>
    ''' On Enter, validates every stored leg and stops at the first failure. On success it raises
    ''' ValidationFinished and returns focus to the symbol entry of leg 0, so the next row can be
    ''' typed at once.
    ''' </summary>
    Public Sub ScriptAddMultiLeggedControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then

            'Case 1
            'If the User presses enter while over the page then
            'we have to go through  the collection of controls
            'and then check
            'whether the data entered is proper or not If it is 
            'proper then raise the Validation Finished event with
            'relevant parameters 
            'If not then raise InvalidSelection event with the 
            'msg being displayed to user
            Dim intLegId As Integer = 0
            ' Hashtable value order is not defined, so the leg number in the message counts
            ' enumeration position and is not read from LegID.
            For Each myScriptControl As ScriptAddControl In mobjScriptAddControlCollection.Values
                intLegId = intLegId + 1
                Dim strMsg As String = ""
                If myScriptControl.ValidateValues(strMsg) = False Then
                    Dim mstrMessage As String = "Invalid selection in leg." & intLegId & " " & vbCrLf & strMsg
                    RaiseEvent InvalidSelection(mstrMessage)
                    Exit Sub 'time saving validation
                End If
            Next

            RaiseEvent ValidationFinished()
            ' Key 0 is the first leg. The lookup assumes AddLegs has stored at least one leg, or
            ' the cast result is Nothing and the property access throws.
            If CType(mobjScriptAddControlCollection.Item(0), ScriptAddControl).Market = Constants.General.MKT_EQUITY Then
                CType(mobjScriptAddControlCollection.Item(0), ScriptAddControl).ctlEQContractSelector.SetFocusToSymbol()
            Else
                CType(mobjScriptAddControlCollection.Item(0), ScriptAddControl).ctlContractSelector.SelectFirstInstrumentName()
                CType(mobjScriptAddControlCollection.Item(0), ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the legs found in Me.Controls, not in the collection, after first giving each one
    ''' the current business logic. Every child control must be a ScriptAddControl, or the For Each
    ''' cast throws. The first invalid leg raises InvalidSelection and ends the check.
    ''' </summary>
    Public Sub validateNReturn()
        Dim intLegId As Integer = 0
        For Each myScriptControl As ScriptAddControl In Me.Controls
            intLegId = intLegId + 1
            Dim strMsg As String = ""
            myScriptControl.BusinessLogic = mobjBusinessLogic
            If myScriptControl.ValidateValues(strMsg) = False Then
                Dim mstrMessage As String = "Invalid selection in leg." & intLegId & " " & vbCrLf & strMsg
                RaiseEvent InvalidSelection(mstrMessage)
                Exit Sub 'time saving validation
            End If
        Next

        RaiseEvent ValidationFinished()

    End Sub

    'order entry
    Public Sub validateForOrdEntryNReturn(ByVal pstrF1F2 As String)
        Dim intLegId As Integer = 0
        For Each myScriptControl As ScriptAddControl In Me.Controls
            intLegId = intLegId + 1
            Dim strMsg As String = ""
            myScriptControl.BusinessLogic = mobjBusinessLogic
            If myScriptControl.ValidateValues(strMsg) = False Then
                Dim mstrMessage As String = "Invalid selection in leg." & intLegId & " " & vbCrLf & strMsg
                RaiseEvent InvalidSelection(mstrMessage)
                Exit Sub 'time saving validation
            End If
        Next
        RaiseEvent ValidationFinishedForOrderEntry(pstrF1F2)
    End Sub


    ''' <summary>
    ''' Clears the entered values of every leg and, if asked, removes the children from the form.
    ''' The inner Try lets the collection reset run even when clearing fails. The outer Try discards
    ''' any error from that reset.
    ''' </summary>
    Sub ClearControls(Optional ByVal pblnRemoveCntrls As Boolean = False)

        Try
            Try
                For Each myScriptControl As ScriptAddControl In Me.mobjScriptAddControlCollection.Values
                    myScriptControl.ClearControls()
                Next

                If pblnRemoveCntrls Then
                    Me.Controls.Clear()
                End If
            Catch ex As Exception
            End Try

            ' When ALWAYS_USE_DEFAULT_EXCHANGE is set, the old collection is emptied and replaced
            ' by a new one. The next AddLegs then finds fewer stored controls than legs and adds
            ' fresh ones.
            If OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE Then
                mobjScriptAddControlCollection.Clear()
                InitializeComponentCustomComponents()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' These getters look up the leg by its Integer key. A key that is not stored gives Nothing,
    ''' and reading the property then throws NullReferenceException.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Integer) As String
        Dim objScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return objScriptControl.Exchange
    End Function

    Public Function GetSeries(ByVal pintLegId As Integer) As String
        Dim objScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return objScriptControl.Series
    End Function

    Public Function GetMarket(ByVal pintLegId As Integer) As String
        Dim objScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return objScriptControl.Market
    End Function

    Public Function GetSymbol(ByVal pintLegId As Integer) As String
        Dim objScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return objScriptControl.Symbol
    End Function

    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String
        Dim objScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return objScriptControl.InstrumentName
    End Function

    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String
        Dim objScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return objScriptControl.ExipiryDate
    End Function

    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String
        Dim objScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return objScriptControl.StrikePrice
    End Function
    Public Function GetToken(ByVal pintLegId As Integer) As String
        Dim objScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return objScriptControl.Token
    End Function

    ''' <summary>
    ''' Takes a two-item list: item 0 is the leg key and item 1 is the symbol to assign.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As ArrayList
        'index-zero represents leg id, index-one represents the symbol
        Set(ByVal value As ArrayList)
            CType(mobjScriptAddControlCollection.Item(value(0)), ScriptAddControl).Symbol = value(1)
        End Set
    End Property

    ''' <summary>
    ''' Runs on the thread started by SetData. In local mode the reply comes from a GetInfoOnRowAdd
    ''' handler. Otherwise it builds parallel name and value arrays: "rowcount" first, then twelve
    ''' pairs per leg, then two empty pairs. For 2 legs that is 1 + 24 + 2 = 27 entries in each
    ''' array. The first field of the reply decides between ErrorOccured (showing the second field)
    ''' and AddRow.
    ''' </summary>
    Public Sub sendDataToTomcat()

        Try
            Dim intCount As Integer = 0
            Dim arrNames As New ArrayList
            Dim arrValues As New ArrayList
            Dim strMessage As String = ""

            If gblnMarketWatchLocal Then
                RaiseEvent GetInfoOnRowAdd(strMessage)
            Else
                arrNames.Add(mstrRowCount)
                arrValues.Add(mintNumberOfLegs.ToString)


                For intCount = 0 To mintNumberOfLegs - 1
                    arrNames.AddRange(GetNamesArray(intCount))
                    ' GetValuesArray reads child controls, so it is marshalled to the UI thread
                    ' with Invoke. GetNamesArray is Shared and uses no controls, so it is called
                    ' directly.
                    arrValues.AddRange(CType(Me.Invoke(New Func(Of Integer, ArrayList)(AddressOf GetValuesArray), intCount), ArrayList))


                Next

                arrNames.Add("")
                arrValues.Add("")

                arrNames.Add("")
                arrValues.Add("")

                ' The two arrays must stay the same length and order, since each name is paired
                ' with the value at the same position.
                strMessage = GetDataFromServer(mstrURL, arrNames.ToArray(GetType(String)), arrValues.ToArray(GetType(String)), False, Nothing, False, "")
            End If


            ' A handler that leaves the local reply as an empty string still reaches the parser.
            ' Only Nothing skips it.
            If strMessage IsNot Nothing Then
                Dim objRecordHelper As New RecordSplitter.RecordHelper(strMessage)

                If objRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                    RaiseEvent ErrorOccured("Error: " & objRecordHelper.getField(0, 1).ToString)
                Else
                    RaiseEvent AddRow(strMessage)
                End If

            End If

            ' Drops the shared thread reference once the work is done, so a later SetData starts
            ' from a cleared global.
            If gobjAddArbitrageMarketWatchTokens_Tomcat IsNot Nothing Then
                gobjAddArbitrageMarketWatchTokens_Tomcat = Nothing
            End If
        Catch ex As Exception
            ' The exception is reported through ErrorOccured on the worker thread.
            RaiseEvent ErrorOccured("Error while Addding Row in ScripAdd " & ex.Message)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Shows or hides the close button on every stored leg.
    ''' </summary>
    Public Sub setCloseButton(ByVal blnVisible As Boolean)
        For Each myScriptControl As ScriptAddControl In mobjScriptAddControlCollection.Values
            myScriptControl.setCloseButton(blnVisible)
        Next
    End Sub

    ''' <summary>
    ''' Returns True as soon as the thread starts, before any reply arrives. Results come back only
    ''' through AddRow or ErrorOccured.
    ''' </summary>
    Public Function SetData() As Boolean
        gobjAddArbitrageMarketWatchTokens_Tomcat = New Thread(AddressOf Me.sendDataToTomcat)
        gobjAddArbitrageMarketWatchTokens_Tomcat.Name = "sendDataToTomcat"
        gobjAddArbitrageMarketWatchTokens_Tomcat.SetApartmentState(ApartmentState.STA)
        gobjAddArbitrageMarketWatchTokens_Tomcat.Start()
        Return True
    End Function


    ''' <summary>
    ''' Builds the twelve field names for one leg, each suffixed with the leg index; for leg 1 the
    ''' first is "MWTMWID1". The order must match the values from GetValuesArray.
    ''' </summary>
    Public Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList

        Dim arrNames As New ArrayList

        arrNames.Insert(0, "MWTMWID" & pintLegId)
        arrNames.Insert(1, "MWTSegmentId" & pintLegId)
        arrNames.Insert(2, "MWTEXID" & pintLegId)
        arrNames.Insert(3, "MWTToken" & pintLegId)
        arrNames.Insert(4, "SCSymbol" & pintLegId)
        arrNames.Insert(5, "SCSeries" & pintLegId)
        arrNames.Insert(6, "NCNInstrumentName" & pintLegId)
        arrNames.Insert(7, "NCNExpiryDate" & pintLegId)
        arrNames.Insert(8, "NCNStrikePrice" & pintLegId)
        arrNames.Insert(9, "NCNOptionType" & pintLegId)
        arrNames.Insert(10, "MWTRowNo" & pintLegId)
        arrNames.Insert(11, "MWTLegId" & pintLegId)

        Return arrNames
    End Function


    ''' <summary>
    ''' Builds the twelve values for one leg in Parameters order. When intNoOfLegs is 1 the leg is
    ''' found by the name "SingleLeg", otherwise by its key in the collection. Each Insert at
    ''' position n requires exactly n items already in the list, so every earlier insert must have
    ''' run. The method also overwrites this control's InstrumentName, ExipiryDate, StrikePrice,
    ''' OptionType and Symbol properties, which therefore keep the last leg processed.
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Integer) As ArrayList

        Dim arrValues As New ArrayList
        Dim strExchange As String = ""
        Dim strMarket As String = ""
        Dim objScriptControl As ScriptAddControl = Nothing
        If intNoOfLegs = 1 Then

            For Each ctr As ScriptAddControl In MyBase.Controls
                If ctr.Name = "SingleLeg" Then
                    objScriptControl = ctr
                    Exit For
                End If
            Next


        Else
            objScriptControl = mobjScriptAddControlCollection.Item(pintLegId)
        End If

        strExchange = ""
        strMarket = ""

        ' Exchange and market names are turned into ids here. The market id picks which selector
        ' supplies the symbol and which contract fields are filled.
        strExchange = gobjUtilityEMS.GetExchangeId(objScriptControl.Exchange.ToString)
        strMarket = gobjUtilityEMS.GetMarketId(objScriptControl.Market.ToString)

        arrValues.Insert(0, mintMarketWatchId.ToString)

        arrValues.Insert(1, strMarket)
        arrValues.Insert(2, strExchange)
        arrValues.Insert(3, objScriptControl.Token.ToString)
        If strMarket = Constants.General.MKT_REPO_VALUE Then
            arrValues.Insert(4, objScriptControl.ctlRepoContractSelector.Symbol) ' Repo Used for Symbol
        ElseIf strMarket = Constants.General.MKT_SLB_VALUE Then
            arrValues.Insert(4, objScriptControl.ctlSlbContractSelector.Symbol) ' SLB Used for Symbol
        ElseIf strMarket = Constants.General.MKT_EQUITY_VALUE OrElse strMarket = Constants.General.MKT_EGR_VALUE Then
            arrValues.Insert(4, objScriptControl.ctlEQContractSelector.Symbol) ' EQUITY Call for Symbol
        Else
            arrValues.Insert(4, objScriptControl.ctlContractSelector.Symbol) ' FUTURES/OPTION Used for Symbol
        End If

        ' Equity and EGR legs send empty instrument, expiry, strike and option fields.
        If strMarket = Constants.General.MKT_EQUITY_VALUE OrElse strMarket = Constants.General.MKT_EGR_VALUE Then
            InstrumentName = ""
            ExipiryDate = ""
            StrikePrice = ""
            OptionType = ""


        Else
            ' Repo legs take both symbol and maturity date from the repo selector. SLB legs take
            ' instrument, expiry and symbol from the SLB selector. Both send empty strike and
            ' option fields.
            If strMarket = Constants.General.MKT_REPO_VALUE Then

                InstrumentName = ""
                ExipiryDate = objScriptControl.ctlRepoContractSelector.MaturityDate
                StrikePrice = ""
                OptionType = ""
                mlngExpiryDate = 0
                mstrExpiryDate = objScriptControl.ctlRepoContractSelector.MaturityDate
                Symbol = objScriptControl.ctlRepoContractSelector.Symbol
                objScriptControl.ctlEQContractSelector.Series = ""

            ElseIf strMarket = Constants.General.MKT_SLB_VALUE Then
                InstrumentName = objScriptControl.ctlSlbContractSelector.InstrumentName
                ExipiryDate = objScriptControl.ctlSlbContractSelector.ExpiryDate
                StrikePrice = ""
                OptionType = ""
                mlngExpiryDate = 0
                mstrExpiryDate = objScriptControl.ctlSlbContractSelector.ExpiryDate
                Symbol = objScriptControl.ctlSlbContractSelector.Symbol
                objScriptControl.ctlEQContractSelector.Series = ""
            Else
                InstrumentName = objScriptControl.ctlContractSelector.InstrumentName
                ExipiryDate = objScriptControl.ctlContractSelector.ExpiryDate
                StrikePrice = objScriptControl.StrikePrice
                OptionType = objScriptControl.ctlContractSelector.OptionType
                mstrExpiryDate = objScriptControl.ctlContractSelector.ExpiryDate
                Symbol = objScriptControl.ctlContractSelector.Symbol
                ' This clears the equity selector's series for every non-equity leg. As a result,
                ' a non-Spread leg of those markets sends an empty series at position 5.
                objScriptControl.ctlEQContractSelector.Series = ""
            End If
        End If

        ' Spread legs send series "S". Their expiry and strike are converted with the fixed market
        ' argument 200 instead of the leg's own market id.
        If objScriptControl.cboContractType.Text.Trim = "Spread" Then

            If Not Series Is Nothing Then
                arrValues.Insert(5, "S")
            End If

            If Not InstrumentName Is Nothing Then
                arrValues.Insert(6, InstrumentName.ToString)
            End If

            If Not ExipiryDate Is Nothing Then
                arrValues.Insert(7, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(strExchange), ExipiryDate.ToString, CStr(200)))
            End If

            If Not StrikePrice Is Nothing Then
                arrValues.Insert(8, Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice.ToString, 200))
            End If

            If Not OptionType Is Nothing Then
                arrValues.Insert(9, OptionType.ToString)
            End If
        Else
            If Not Series Is Nothing Then
                arrValues.Insert(5, objScriptControl.ctlEQContractSelector.Series.ToString)
            End If

            If Not InstrumentName Is Nothing Then
                arrValues.Insert(6, InstrumentName.ToString)
            End If

            If Not ExipiryDate Is Nothing Then
                ' The expiry text is turned into its long form using the exchange id, the expiry
                ' string and the market id. For equity legs an empty string is passed.
                arrValues.Insert(7, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(strExchange), ExipiryDate.ToString, strMarket))
            End If

            If Not StrikePrice Is Nothing Then
                arrValues.Insert(8, Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice.ToString, CInt(strMarket)))
            End If

            If Not OptionType Is Nothing Then
                arrValues.Insert(9, OptionType.ToString)
            End If
        End If

        ' The same RowNo and MarketWatchId go out for every leg. Only the LegID at position 11
        ' tells the legs apart.
        arrValues.Insert(10, mintRowNo.ToString)
        arrValues.Insert(11, objScriptControl.LegID.ToString)

        Return arrValues
    End Function


    ''' <summary>
    ''' Raises SetRowNumber first so a handler can set RowNo, then runs the same Enter validation as
    ''' the keyboard path.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent SetRowNumber()
        ScriptAddMultiLeggedControl_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Passes focus to the first child, so tabbing into this control lands on a leg's entry fields.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        If Controls.Count > 0 Then
            Controls(0).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hiding clears the legs' values without removing the controls. Showing raises
    ''' ScripSearchControlVisible. The base call comes first so the Visible state is current when
    ''' this code runs.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Visible Then
            ClearControls()
        Else
            RaiseEvent ScripSearchControlVisible()

        End If
    End Sub

End Class
