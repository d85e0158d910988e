' Builds one leg-entry child control per leg when the control loads, pre-filling each leg's
' exchange, market and name from three parallel lists, and stacks the legs under a common panel.
' Pressing Enter in a leg, or clicking Add, validates every leg in turn. It raises
' InvalidSelection on the first failure, or ValidationFinished once all legs pass. SetData gets a
' reply in one of two ways: from the host through GetInfoOnRowAdd, or from the server using the
' name/value pairs built by GetNamesArray and GetValuesArray; on a success flag it raises AddRow
' with that reply. NumberOfLegs, BussinessLogic and the lists are read once at Load, so they must
' be set before the control is shown.
Imports GUI
Imports Utilities
Imports RecordSplitter
Imports Constants.General

Public Class ScriptAddMultiLeggedControl
    Inherits cmpUserControl

#Region "Private Declarations"
    ''' <summary>
    ''' Leg count, defaulting to one leg. AddLegs reads it to build legs with IDs 0 to count-1, and
    ''' SetData reads it again to loop over those same IDs.
    ''' </summary>
    Private mintNumberOfLegs As Integer = 1
    ''' <summary>
    ''' Maps each leg's integer LegID to its ScriptAddControl. All per-leg getters and setters look
    ''' legs up by this key.
    ''' </summary>
    Private mobjScriptAddControlCollection As Hashtable
    Private mintMarketWatchId As Integer
    Private mintRowNo As Integer
    Private mobjBusinessLogic As BusinessLogic
    Private mfrmContractSearchForm As Search.frmSearchContracts ' form to search for contracts
    Private mfrmSecuritySearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' Relative path that SetData passes to GetDataFromServer when the market watch is not local.
    ''' </summary>
    Private Const mstrURL As String = "/AddArbitrageMarketWatchTokens"
    ''' <summary>
    ''' The first name in the request; its value is the number of legs.
    ''' </summary>
    Private Const mstrRowCount As String = "rowcount"
    ''' <summary>
    ''' The market, exchange and name lists are parallel and indexed by leg ID. Once a list is
    ''' non-empty it is indexed for every leg, so it must hold at least NumberOfLegs entries. An
    ''' empty entry, or "0" for market and exchange, keeps the leg's default.
    ''' </summary>
    Private mstrMarketList As New ArrayList
    Private mstrExchangeList As New ArrayList
    Private mstrNameList As New ArrayList
#End Region

#Region "Private Enums"

    ''' <summary>
    ''' Each value is the position of one per-leg field in the lists built by GetNamesArray and
    ''' GetValuesArray, so names and values line up index by index. ARRAY_SIZE is 12, the number of
    ''' fields sent per leg.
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

#End Region

    ''' <summary>
    ''' The leg hashtable is created here so that it already exists when Load runs AddLegs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustomComponents()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Sent as MWTRowNo for every leg. SetRowNumber is raised before validation so a handler can
    ''' set this value first.
    ''' </summary>
    Public Property RowNo() As Integer
        Get
            Return mintRowNo
        End Get
        Set(ByVal value As Integer)
            mintRowNo = value
        End Set
    End Property

    Public Property Markets As ArrayList
        Get
            Return mstrMarketList
        End Get
        Set(ByVal value As ArrayList)
            mstrMarketList = value
        End Set
    End Property

    Public Property Exchanges As ArrayList
        Get
            Return mstrExchangeList
        End Get
        Set(ByVal value As ArrayList)
            mstrExchangeList = value
        End Set
    End Property

    Public Property LegNames As ArrayList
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
        Set(ByVal pValue As Integer)
            mintNumberOfLegs = pValue
        End Set
    End Property

    ''' <summary>
    ''' Handed to each leg as it is created, and used to turn market and exchange names into IDs in
    ''' GetValuesArray.
    ''' </summary>
    Public Property BussinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal pValue As BusinessLogic)
            mobjBusinessLogic = pValue
        End Set
    End Property


    Public Property MarketWatchId() As Integer
        Get
            Return mintMarketWatchId
        End Get
        Set(ByVal pValue As Integer)
            mintMarketWatchId = pValue
        End Set
    End Property
#End Region

#Region "Public Events"
    ''' <summary>
    ''' Handlers of AddRow receive the raw reply string that SetData has already checked for
    ''' success.
    ''' </summary>
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)

    Public Event SetRowNumber()
    Public Event ValidationFinished()
    Public Event InvalidSelection(ByVal pstrMsg As String)
    Public Event ErrorOccured(ByVal pstrErrMsg As String)
    Public Event AddRow As OnAddScript
    ''' <summary>
    ''' The argument is ByRef so that, in local market-watch mode, a handler can fill in the reply
    ''' that SetData then parses.
    ''' </summary>
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Initializes the custom components in the constructor
    ''' </summary>
    Private Sub InitializeComponentCustomComponents()
        mobjScriptAddControlCollection = New Hashtable
    End Sub 'InitializeComponentCustomComponents

#End Region

#Region "Form Events"
    Private Sub ScriptAddMultiLeggedControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        AddLegs()
    End Sub
#End Region

    ''' <summary>
    ''' Skipped in design mode, where the height collapses to pnlCommon alone. Each leg is created,
    ''' linked to the business logic, given its LegID, and placed in the z-order just after
    ''' pnlCommon. The control's height becomes pnlCommon's height plus the sum of the leg heights;
    ''' for example, a 30-pixel panel and two 60-pixel legs give 150.
    ''' </summary>
    Private Sub AddLegs()
        'Adding the ScriptAddControls of the legs
        Dim lintCounter As Integer = 0
        Dim lintHeightOfLegs As Integer = 0
        If Not DesignMode Then

            Me.Controls.SetChildIndex(pnlCommon, 0)

            For lintCounter = 0 To mintNumberOfLegs - 1
                Dim lobjScriptControl As New ScriptAddControl()
                lobjScriptControl.BusinessLogic = mobjBusinessLogic
                lobjScriptControl.LegID = lintCounter
                Me.Controls.Add(lobjScriptControl)
                Me.Controls.SetChildIndex(lobjScriptControl, lintCounter + 1)

                ' A usable exchange entry is applied and then locked read-only. Otherwise the leg
                ' gets the global default exchange and stays editable.
                If mstrExchangeList IsNot Nothing AndAlso mstrExchangeList.Count > 0 AndAlso mstrExchangeList(lintCounter) <> "" AndAlso CStr(mstrExchangeList(lintCounter)) <> "0" Then
                    lobjScriptControl.Exchange = CStr(mstrExchangeList(lintCounter))
                    lobjScriptControl.SetExchangeReadOnly = True
                Else
                    lobjScriptControl.Exchange = gstrDefaultExchange
                End If
                ' Enter pressed inside any leg is routed to InvokeKeyDown.
                AddHandler lobjScriptControl.MyKeyDown, AddressOf InvokeKeyDown

                ' Symbol changes are forwarded outward only when the ISIN flag for combined MBP is
                ' off.
                If Not gblnUse_ISIN_4_CombinedMBP Then

                    AddHandler lobjScriptControl.EquitySymbolChanged, AddressOf ReceiveEquitySymbolChangedEvent

                End If

                If mstrMarketList IsNot Nothing AndAlso mstrMarketList.Count > 0 AndAlso mstrMarketList(lintCounter) <> "" AndAlso CStr(mstrMarketList(lintCounter)) <> "0" Then
                    If mstrMarketList(lintCounter) = MKT_EQUITY_VALUE AndAlso _
                       mstrExchangeList(lintCounter) <> "" AndAlso (gblnZALROROAll OrElse gblnZALROROSelf) Then
                    End If
                    lobjScriptControl.Market = CStr(mstrMarketList(lintCounter))

                End If

                If mstrNameList IsNot Nothing AndAlso mstrNameList.Count > 0 AndAlso mstrNameList(lintCounter) <> "" Then
                    lobjScriptControl.LegName = CStr(mstrNameList(lintCounter))
                End If

                ' ParentForm is used here, so the control must already sit on a form at Load. A
                ' frmMultiLegMW with no owner just docks the leg; any other host also moves btnAdd
                ' to x = 220 and turns on scrolling in the leg.
                If Me.ParentForm.GetType Is GetType(frmMultiLegMW) AndAlso DirectCast(Me.ParentForm, cmpForm).SetMultiFrmOnwer Is Nothing Then
                    lobjScriptControl.Dock = DockStyle.Bottom
                Else
                    btnAdd.Left = 220
                    lobjScriptControl.AutoScroll = True
                    lobjScriptControl.Dock = DockStyle.Bottom

                End If
                lobjScriptControl.Visible = True
                ' Keyed by LegID so that later lookups by leg number, such as Item(0) in the Enter
                ' handler, find the leg.
                mobjScriptAddControlCollection.Add(lobjScriptControl.LegID, lobjScriptControl)
                lintHeightOfLegs += lobjScriptControl.Height
            Next
        End If

        pnlSecurity.Visible = False
        Me.Size = New Size(Me.Width, pnlCommon.Size.Height + lintHeightOfLegs)
    End Sub

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)
    ''' <summary>
    ''' Blank or whitespace-only symbols are dropped rather than forwarded.
    ''' </summary>
    Private Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If pstrSymbol IsNot Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If
    End Sub
    Public Event ScripSearchControlVisible()
    Public Sub Clear()

        txtSymbol.Clear()

    End Sub

    ''' <summary>
    ''' Public so that legs can raise it. Enter clicks btnAdd, which in turn runs the full
    ''' validation path.
    ''' </summary>
    Public Sub InvokeKeyDown(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnAdd.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Legs are validated in Hashtable enumeration order, so the leg number in the message is the
    ''' position in that enumeration and not necessarily LegID + 1. Validation stops at the first
    ''' invalid leg, and focus moves to txtSymbol.
    ''' </summary>
    Private Sub ScriptAddMultiLeggedControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim lintCounter As Integer = 0
        If e.KeyCode = Keys.Enter Then
            For Each lobjScriptControl As ScriptAddControl In mobjScriptAddControlCollection.Values

                lintCounter += 1
                Dim lstrValidationMsg As String = ""
                If Not lobjScriptControl.ValidateValues(lstrValidationMsg) Then

                    Dim lstrMsg As String = "Invalid selection in leg." & lintCounter & " " & ControlChars.NewLine & lstrValidationMsg
                    RaiseEvent InvalidSelection(lstrMsg)

                    txtSymbol.Focus()
                    Exit Sub
                End If

            Next
            ' Once every leg passes, focus returns to leg 0. That lookup needs at least one leg to
            ' exist.
            RaiseEvent ValidationFinished()

            If CType(mobjScriptAddControlCollection.Item(0), ScriptAddControl).Market = MKT_EQUITY Then
                CType(mobjScriptAddControlCollection.Item(0), ScriptAddControl).ctlEQContractSelector.SetFocusToSymbol()
            Else
                CType(mobjScriptAddControlCollection.Item(0), ScriptAddControl).ctlContractSelector.SelectFirstInstrumentName()
                CType(mobjScriptAddControlCollection.Item(0), ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
            End If
        End If
    End Sub

    Public Sub ClearControls()
        For Each lobjScriptControl As ScriptAddControl In mobjScriptAddControlCollection.Values

            lobjScriptControl.ClearControls()


        Next
    End Sub

    ''' <summary>
    ''' Each Get function looks up a leg by its LegID. Hashtable.Item returns Nothing for a missing
    ''' key, so an ID outside 0 to NumberOfLegs-1 fails when the property is read.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Integer) As String
        Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return lobjScriptControl.Exchange
    End Function

    Public Function GetSeries(ByVal pintLegId As Integer) As String
        Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return lobjScriptControl.Series
    End Function

    Public Function GetMarket(ByVal pintLegId As Integer) As String

        Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return lobjScriptControl.Market
    End Function

    Public Function GetSymbol(ByVal pintLegId As Integer) As String

        Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return lobjScriptControl.Symbol
    End Function

    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String

        Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return lobjScriptControl.InstrumentName
    End Function

    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String

        Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return lobjScriptControl.ExipiryDate
    End Function
    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String

        Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return lobjScriptControl.StrikePrice
    End Function
    Public Function GetToken(ByVal pintLegId As Integer) As String

        Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(pintLegId)
        Return lobjScriptControl.Token
    End Function

    ''' <summary>
    ''' Item 0 of the list is the leg key and item 1 is the symbol. The key must be a boxed Integer,
    ''' because the Hashtable compares keys with Equals and a Long or String 0 would not match.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As ArrayList

        Set(ByVal value As ArrayList)

            Dim lobjScriptControl As ScriptAddControl = mobjScriptAddControlCollection.Item(value.Item(0))
            lobjScriptControl.Symbol = CStr(value.Item(1))
        End Set
    End Property

    ''' <summary>
    ''' Returns True only after a reply whose first field is SUCCESS_FLAG. In server mode the arrays
    ''' hold "rowcount", then twelve fields per leg, then two empty pairs; two legs give 1 + 24 + 2
    ''' = 27 entries in each array. Any exception is wrapped and rethrown.
    ''' </summary>
    Public Function SetData() As Boolean

        Try
            Dim lintCounter As Integer = 0
            Dim larrNames As New ArrayList
            Dim larrValues As New ArrayList
            Dim lstrMsg As String = ""

            If gblnMarketWatchLocal Then
                RaiseEvent GetInfoOnRowAdd(lstrMsg)
            Else
                larrNames.Add(mstrRowCount)
                larrValues.Add(mintNumberOfLegs.ToString)

                For lintCounter = 0 To mintNumberOfLegs - 1
                    larrNames.AddRange(GetNamesArray(lintCounter))
                    larrValues.AddRange(GetValuesArray(lintCounter))
                Next

                larrNames.Add("")
                larrValues.Add("")
                larrNames.Add("")
                larrValues.Add("")

                lstrMsg = GetDataFromServer(mstrURL, larrNames.ToArray(GetType(String)), larrValues.ToArray(GetType(String)), False, Nothing, False, "")

            End If

            ' A Nothing reply, possible in local mode when no handler fills it, returns False
            ' without raising any event.
            If Not lstrMsg Is Nothing Then


                Dim lobjDataRecordHelper As New RecordHelper(lstrMsg)
                ' The reply is parsed the same way in both modes. Field (0,0) is the status, and
                ' field (0,1) carries the error text.
                If lobjDataRecordHelper.getField(0, 0) <> SUCCESS_FLAG Then
                    RaiseEvent ErrorOccured("Error: " & lobjDataRecordHelper.getField(0, 1).ToString)
                    Return False
                End If

                RaiseEvent AddRow(lstrMsg)
                Return True
            End If

            Return False

        Catch objE As Exception

            Throw New Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", objE)


        End Try
    End Function

    ' Return Array of Parameters based on legid
    Public Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList

        ' Every name is suffixed with the leg ID; leg 1's token field, for example, becomes
        ' "MWTToken1". Each Insert lands at the current end of the list, so an entry's index
        ' equals its Parameters value.
        Dim larrNames As New ArrayList
        larrNames.Insert(Parameters.MWTMWID, "MWTMWID" & pintLegId)
        larrNames.Insert(Parameters.Segment, "MWTSegmentId" & pintLegId)
        larrNames.Insert(Parameters.Exchange, "MWTEXID" & pintLegId)
        larrNames.Insert(Parameters.Token, "MWTToken" & pintLegId)
        larrNames.Insert(Parameters.Symbol, "SCSymbol" & pintLegId)
        larrNames.Insert(Parameters.Series, "SCSeries" & pintLegId)
        larrNames.Insert(Parameters.InstrumentName, "NCNInstrumentName" & pintLegId)
        larrNames.Insert(Parameters.ExpiryDate, "NCNExpiryDate" & pintLegId)
        larrNames.Insert(Parameters.StrikePrice, "NCNStrikePrice" & pintLegId)
        larrNames.Insert(Parameters.OptionType, "NCNOptionType" & pintLegId)
        larrNames.Insert(Parameters.RowNo, "MWTRowNo" & pintLegId)
        larrNames.Insert(Parameters.LegId, "MWTLegId" & pintLegId)


        Return larrNames
    End Function

    ''' <summary>
    ''' Builds values in the same positions as GetNamesArray for the same leg. Token, Symbol, Market
    ''' and Exchange are read without a Nothing check, so the leg must have them set. Series,
    ''' instrument, expiry, strike and option type become "" when Nothing.
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Integer) As ArrayList

        Dim larrValues As New ArrayList
        Dim lobjScriptControl As ScriptAddControl
        lobjScriptControl = mobjScriptAddControlCollection.Item(pintLegId)
        larrValues.Insert(Parameters.MWTMWID, mintMarketWatchId.ToString)
        ' Market and exchange are sent as IDs looked up through EMS, not as the names shown in the
        ' leg.
        larrValues.Insert(Parameters.Segment, mobjBusinessLogic.EMS.GetMarketId(lobjScriptControl.Market.ToString))
        larrValues.Insert(Parameters.Exchange, mobjBusinessLogic.EMS.GetExchangeId(lobjScriptControl.Exchange.ToString))
        larrValues.Insert(Parameters.Token, lobjScriptControl.Token.ToString)
        larrValues.Insert(Parameters.Symbol, lobjScriptControl.Symbol.ToString)

        If Not lobjScriptControl.Series Is Nothing Then
            larrValues.Insert(Parameters.Series, lobjScriptControl.Series.ToString)
        Else
            larrValues.Insert(Parameters.Series, "")
        End If

        If Not lobjScriptControl.InstrumentName Is Nothing Then
            larrValues.Insert(Parameters.InstrumentName, lobjScriptControl.InstrumentName.ToString)
        Else
            larrValues.Insert(Parameters.InstrumentName, "")
        End If

        ' When either ZALRORO flag is set, expiry and strike are converted with the SQL-script
        ' helpers. Otherwise the business logic's script details and the plain script helper are
        ' used.
        If gblnZALROROAll OrElse gblnZALROROSelf Then

            If Not lobjScriptControl.ExipiryDate Is Nothing Then
                larrValues.Insert(Parameters.ExpiryDate, gobjUtilitySQLScript.GetLongExpiryDateForScript(mobjBusinessLogic.EMS.GetExchangeId(lobjScriptControl.Exchange.ToString), lobjScriptControl.ExipiryDate.ToString, mobjBusinessLogic.EMS.GetMarketId(lobjScriptControl.Market.ToString)))
            Else
                larrValues.Insert(Parameters.ExpiryDate, "")
            End If
            If Not lobjScriptControl.StrikePrice Is Nothing Then
                larrValues.Insert(Parameters.StrikePrice, Utilities.UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(lobjScriptControl.StrikePrice.ToString, mobjBusinessLogic.EMS.GetMarketId(lobjScriptControl.Market.ToString)))
            Else
                larrValues.Insert(Parameters.StrikePrice, "")
            End If
        Else
            If Not lobjScriptControl.ExipiryDate Is Nothing Then
                larrValues.Insert(Parameters.ExpiryDate, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(mobjBusinessLogic.EMS.GetExchangeId(lobjScriptControl.Exchange.ToString), lobjScriptControl.ExipiryDate.ToString, mobjBusinessLogic.EMS.GetMarketId(lobjScriptControl.Market.ToString)))
            Else
                larrValues.Insert(Parameters.ExpiryDate, "")
            End If
            If Not lobjScriptControl.StrikePrice Is Nothing Then
                larrValues.Insert(Parameters.StrikePrice, Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(lobjScriptControl.StrikePrice.ToString, mobjBusinessLogic.EMS.GetMarketId(lobjScriptControl.Market.ToString)))
            Else
                larrValues.Insert(Parameters.StrikePrice, "")
            End If
        End If

        If Not lobjScriptControl.OptionType Is Nothing Then
            larrValues.Insert(Parameters.OptionType, lobjScriptControl.OptionType.ToString)
        Else
            larrValues.Insert(Parameters.OptionType, "")
        End If

        ' Every leg carries the same row number; LegID is what tells the legs apart.
        larrValues.Insert(Parameters.RowNo, mintRowNo.ToString)

        larrValues.Insert(Parameters.LegId, lobjScriptControl.LegID.ToString)

        Return larrValues

    End Function

#Region "Button Event"
    ''' <summary>
    ''' SetRowNumber is raised first so RowNo is current. Then the same Enter path used from the
    ''' keyboard runs with a synthetic Enter key.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        RaiseEvent SetRowNumber()
        ScriptAddMultiLeggedControl_KeyDown(Me, New KeyEventArgs(Keys.Enter))

    End Sub

#End Region

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)

        ' Focus passes to child index 0, which AddLegs makes pnlCommon.
        If Me.Controls.Count > 0 Then

            Me.Controls.Item(0).Focus()

        End If
    End Sub

    ''' <summary>
    ''' Hiding the control clears every leg.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        ' The base call runs first, so VisibleChanged handlers fire before the legs are cleared.
        MyBase.OnVisibleChanged(e)

        If Not (Me.Visible) Then

            ClearControls()
        Else

            ' Raised each time the control becomes visible, letting the host react to it being
            ' shown.
            RaiseEvent ScripSearchControlVisible()

        End If


    End Sub
End Class
