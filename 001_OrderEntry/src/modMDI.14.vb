' Opens the trading screen's lookup windows from shared module code, and reuses them where it can.
' These are an indices window found by exchange or index name, a contract search form and a market
' statistics form that report chosen contracts back to their caller, and a web report viewer. The
' search and statistics forms are cached through a ByRef argument that the caller keeps: a later
' call with the same exchange, market and caller reuses the open form, and otherwise the old one
' is closed and a new one is built. Both forms raise SelectionFinished into ReceiveSelectedScript,
' which uses reflection to call the caller's method named by the receive-function string. The rest
' of the module clears contract selector controls, reads and appends link lines in a text file
' beside the executable, and converts alert and price type codes to and from their display
' strings.
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports System.Web
Imports System.Windows.Forms
Imports Constants.ApplicationType
Imports GUI
Imports Utilities.Delegates
Imports Infrastructure
Imports Infrastructure.Delegates
Imports Prices
Imports Constants.UserAlertDetailBean
Imports Repositories.SerializationHelper
Imports Utilities
Imports Search
Imports CommonFunctions.GlobalMethods

Partial Module modMDI

#Region "Indices Form Implementation"

    ''' <summary>
    ''' Gets an exchange id from pstrExchange first and, if that gives 0, from the index name, then
    ''' builds a new indices window for that exchange. Example: with no exchange and a name of "
    ''' nifty ", the lookup key is "NIFTY" and the matching entry's Source becomes the exchange id.
    ''' If the name is blank and no exchange is given, or if neither lookup gives a nonzero id, the
    ''' method returns without opening anything.
    ''' </summary>
    Public Sub OpenIndiceFormByName(ByVal pstrIndiceName As String, Optional ByVal pstrExchange As String = "")
        Dim objIndices As Utilities.UtilitiesHelper.Indices
        Dim intExchangeId As Integer = 0
        If (Not pstrExchange Is Nothing AndAlso pstrExchange.Length > 0) Then
            ' An exchange name that GetExchangeId maps to 0 falls through to the index-name lookup
            ' below, just as an empty argument does.
            intExchangeId = gobjUtilityEMS.GetExchangeId(pstrExchange)
        End If

        If (intExchangeId = 0) Then
            If (pstrIndiceName Is Nothing OrElse pstrIndiceName.Trim = "") Then Exit Sub

            If (Not gobjUtilityScript.gobjIndicesByName Is Nothing) Then
                ' Keys are matched trimmed and upper-cased, so the case of the name and any
                ' surrounding spaces don't matter.
                objIndices = gobjUtilityScript.gobjIndicesByName(pstrIndiceName.Trim.ToUpper)
                If (Not objIndices Is Nothing) Then
                    intExchangeId = objIndices.Source
                End If
            End If
        End If

        If (intExchangeId = 0) Then Exit Sub

        Try
            ' Only the module's reference to an earlier indices window is dropped; that window is
            ' not closed here, so each call shows a new window.
            If (Not gobjfrmIndices Is Nothing) Then
                gobjfrmIndices = Nothing
            End If

            gobjfrmIndices = New frmIndices
            gobjfrmIndices.ShowInTaskbar = False
            gobjfrmIndices.WindowState = FormWindowState.Normal
            ' Source and Segment are set before SetFormDetails and Show, so the form is set up for
            ' this exchange when it first appears; the segment is always 1.
            gobjfrmIndices.Indice.Source = intExchangeId
            gobjfrmIndices.Indice.Segment = 1
            gobjfrmIndices.SetFormDetails()
            gobjfrmIndices.Show()
            ' Sorting is set after Show: the "% Change" column is chosen by its header name and
            ' the grid is then sorted on it.
            gobjfrmIndices.ctlIndices.mintSortableColumn = gobjfrmIndices.ctlIndices.GetColumnIndexFromName("% Change")
            gobjfrmIndices.ctlIndices.AutoShort()
        Catch ex As Exception
            ' Failures are only logged, with the message and the stack trace as two lines; the
            ' caller gets no signal.
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
        End Try
    End Sub

#End Region


#Region " Common Function Used for Both MDI and Market Watch Implementation."
    ''' <summary>
    ''' Blanks the symbol while DoNotFireAnyEvents is on, then turns the flag off; the flag ends
    ''' False whatever its value was on entry.
    ''' </summary>
    Public Sub ClearEQContract(ByRef pobjEQContractSelector As ContractSelector.EQContractSelector)
        pobjEQContractSelector.DoNotFireAnyEvents = True
        pobjEQContractSelector.Symbol = ""
        pobjEQContractSelector.DoNotFireAnyEvents = False
    End Sub

    ''' <summary>
    ''' Resets all five contract fields inside the same DoNotFireAnyEvents on/off pair, so the
    ''' control sees the whole reset under that flag rather than one field at a time.
    ''' </summary>
    Public Sub ClearContract(ByRef pobjContractSelector As ContractSelector.ContractSelector)
        pobjContractSelector.DoNotFireAnyEvents = True
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
        pobjContractSelector.DoNotFireAnyEvents = False
    End Sub
    ''' <summary>
    ''' Same reset as ClearContract, for the ContractSelectorNew control.
    ''' </summary>
    Public Sub ClearContractNEW(ByRef pobjContractSelector As ContractSelector.ContractSelectorNew)
        pobjContractSelector.DoNotFireAnyEvents = True
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
        pobjContractSelector.DoNotFireAnyEvents = False
    End Sub

    ''' <summary>
    ''' Unlike the other clear methods, this one doesn't toggle DoNotFireAnyEvents, so the control
    ''' handles each of these six assignments as it normally would; RepoTenure is reset to False
    ''' rather than to an empty string.
    ''' </summary>
    Public Sub ClearRepoContract(ByRef pobjContractSelector As ContractSelector.REPOContractSelector)
        pobjContractSelector.SecurityType = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.SettlementType = ""
        pobjContractSelector.RepoType = ""
        pobjContractSelector.RepoTenure = False
        pobjContractSelector.MaturityDate = ""
    End Sub

#End Region

    'Shows the search form after fixing exchange and market from the MDI..

#Region " MDI Form Implementation."

    Public Sub ShowScripSearchForm(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                    ByRef pobjSearchFormObject As frmSearchContracts, _
                                    ByVal pobjCallerForm As Object, ByVal pobjMdiParent As Form, _
                                    ByVal pstrReceiveScripsFucnName As String, _
                                    Optional ByVal pstrSymbol As String = "", _
                                    Optional ByVal pstrInstrumentName As String = "", _
                                    Optional ByVal pstrOptionType As String = "", _
                                    Optional ByVal pstrExpiryDate As String = "", _
                                    Optional ByVal pstrSeries As String = "", _
                                    Optional ByVal pblnAutoRefresh As Boolean = True, _
                                    Optional ByVal pblnMultiSelect As Boolean = True)
        Dim objFormObject As frmSearchContracts
        Try
            objFormObject = pobjSearchFormObject
            ' Reuse needs a live form whose exchange and market match and whose Caller is the same
            ' object by reference; any mismatch, including a disposed form, goes to the rebuild
            ' path below.
            If (Not objFormObject Is Nothing) AndAlso Not objFormObject.IsDisposed AndAlso objFormObject.ExchangeId = pintExchangeId AndAlso objFormObject.MarketId = pintMarketId AndAlso objFormObject.Caller Is pobjCallerForm Then
                objFormObject.ExchangeId = pintExchangeId
                objFormObject.MarketId = pintMarketId
                objFormObject.MultiSelect = pblnMultiSelect
                objFormObject.ShowInTaskbar = False
                objFormObject.SetFormDetails()
                objFormObject.Show()
                objFormObject.Focus()
                ' The receive function name is refreshed on reuse, so a caller can switch which of
                ' its methods gets the selection; FindScrip then fills in the search with the
                ' symbol, instrument, option type, expiry and series passed in.
                objFormObject.ReceiveFunctionName = pstrReceiveScripsFucnName
                objFormObject.FindScrip(pstrSymbol, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh)
                Exit Sub
            End If
            If Not pobjSearchFormObject Is Nothing Then
                ' The handler is removed before Close, so the closed form no longer routes
                ' selections to ReceiveSelectedScript.
                RemoveHandler objFormObject.SelectionFinished, AddressOf ReceiveSelectedScript
                objFormObject.Close()
                objFormObject = Nothing
            End If

            'Create new instance
            objFormObject = New frmSearchContracts
            ' Owner is set rather than MdiParent, so the search form floats above the main window
            ' instead of sitting inside it.
            If (Not pobjMdiParent Is Nothing) Then objFormObject.Owner = pobjMdiParent
            ' The caller is stored on the form so that the next call can compare it when deciding
            ' whether to reuse.
            objFormObject.Caller = pobjCallerForm
            objFormObject.ReceiveFunctionName = pstrReceiveScripsFucnName
            objFormObject.MultiSelect = pblnMultiSelect

            ' Expiry lists are loaded only for market ids above MKT_EQUITY_VALUE; for other
            ' markets they are left unset.
            If (gobjUtilityScript Is Nothing = False AndAlso pintMarketId > Constants.General.MKT_EQUITY_VALUE) Then
                objFormObject.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                objFormObject.LongExpiryDates = gobjUtilityScript.FetchScriptLongExpiryDates(pintExchangeId, pintMarketId)
            End If

            objFormObject.ShowInTaskbar = False
            objFormObject.SetFormDetails()
            objFormObject.Show()

            ' Removing before adding keeps the form in each popup collection once;
            ' gfrmPopupWinColl is keyed by the form's Name, so any earlier entry under that name
            ' is replaced.
            If gfrmSwitchPopupWinColl.Contains(objFormObject) Then
                gfrmSwitchPopupWinColl.Remove(objFormObject)
            End If
            gfrmSwitchPopupWinColl.Add(objFormObject)
            If gfrmPopupWinColl.Contains(objFormObject.Name) Then
                gfrmPopupWinColl.Remove(objFormObject.Name)
            End If
            gfrmPopupWinColl.Add(objFormObject.Name, objFormObject)


            ' The repo contract control is shown only when the market id equals MKT_REPO_VALUE; 0
            ' and every other market hide it.
            If pintMarketId = 0 Then
                objFormObject.ShowctlRepocontract = False
            ElseIf (pintMarketId <> Constants.General.MKT_REPO_VALUE) Then
                objFormObject.ShowctlRepocontract = False
            Else
                objFormObject.ShowctlRepocontract = True
            End If


            objFormObject.ExchangeId = pintExchangeId
            objFormObject.MarketId = pintMarketId
            objFormObject.Focus()

            ' For a multi-leg market watch caller, the exchange and market come from the active
            ' MDI child rather than from the caller, and each is fixed only when its first entry
            ' parses to a number above 0; a non-numeric entry makes Integer.Parse throw into the
            ' Catch below.
            If Not pobjCallerForm Is Nothing AndAlso pobjCallerForm.GetType Is GetType(frmMultiLegMW) Then
                If (Not gfrmMDIMain Is Nothing) Then
                    If (Not gfrmMDIMain.ActiveMdiChild Is Nothing) Then
                        Dim objMultilegMW = CType(gfrmMDIMain.ActiveMdiChild, frmMultiLegMW)
                        If Not objMultilegMW.MarketWatchHelper Is Nothing Then
                            If Not objMultilegMW.MarketWatchHelper.Exchanges Is Nothing AndAlso objMultilegMW.MarketWatchHelper.Exchanges.Count > 0 AndAlso objMultilegMW.MarketWatchHelper.Exchanges(0).ToString.Trim.Length > 0 AndAlso Integer.Parse(objMultilegMW.MarketWatchHelper.Exchanges(0)) > 0 Then
                                objFormObject.ExchangeId = Integer.Parse(objMultilegMW.MarketWatchHelper.Exchanges(0))
                                objFormObject.FixExchange()
                            End If
                            If Not objMultilegMW.MarketWatchHelper.Markets Is Nothing AndAlso objMultilegMW.MarketWatchHelper.Markets.Count > 0 AndAlso objMultilegMW.MarketWatchHelper.Markets(0).ToString.Trim.Length > 0 AndAlso Integer.Parse(objMultilegMW.MarketWatchHelper.Markets(0)) > 0 Then
                                objFormObject.MarketId = Integer.Parse(objMultilegMW.MarketWatchHelper.Markets(0))
                                objFormObject.FixMarket()
                            End If
                        End If
                    Else
                        ' With no active MDI child, the user is told to open a market watch and
                        ' the method returns; the form built above has already been shown by then,
                        ' and the ByRef argument keeps its old value.
                        objFormObject = Nothing
                        pobjCallerForm.Cursor = System.Windows.Forms.Cursors.Default
                        MyMessage.Show("Please open any Market Watch", gstrMyTitle, pobjCallerForm.Text, CustomDialogIcons.Exclamation)
                        Exit Sub
                    End If
                End If

            ElseIf Not pobjCallerForm Is Nothing AndAlso pobjCallerForm.GetType Is GetType(ScriptAddControl) Then
                ' For a ScriptAddControl caller, its Exchange and Market names are mapped to ids,
                ' and each is fixed only when the mapping gives a value above 0.
                objFormObject.ExchangeId = gobjUtilityEMS.GetExchangeId(CType(pobjCallerForm, ScriptAddControl).Exchange)
                If objFormObject.ExchangeId > 0 Then objFormObject.FixExchange()

                objFormObject.MarketId = gobjUtilityEMS.GetMarketId(CType(pobjCallerForm, ScriptAddControl).Market)
                If objFormObject.MarketId > 0 Then objFormObject.FixMarket()
            End If

            ' The handler is attached last, then the form is handed back through the ByRef
            ' argument so the next call can reuse it.
            AddHandler objFormObject.SelectionFinished, AddressOf ReceiveSelectedScript
            pobjSearchFormObject = objFormObject
        Catch ex As Exception
            pobjCallerForm.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, pobjCallerForm.Text, CustomDialogIcons.Exclamation)
        End Try
        ' Runs after both a normal finish and a caught error; pobjCallerForm must not be Nothing
        ' here or in the Catch, since both read its members.
        pobjCallerForm.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Follows the same reuse-or-rebuild flow as ShowScripSearchForm, for the market statistics
    ''' form. Differences: ISLDB is set from the ZALRORO flags, the form gets no SetFormDetails
    ''' call, it is not added to the popup collections, and a multi-leg caller's exchange and market
    ''' are read from the caller itself.
    ''' </summary>
    Public Sub ShowMarketStatistics(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByRef pobjMarketStatisticsFormObject As Object, _
                                   ByVal pobjCallerForm As Object, ByVal pobjMdiParent As Form, _
                                   ByVal pstrReceiveScripsFucnName As String, _
                                   Optional ByVal pstrSymbol As String = "", _
                                   Optional ByVal pstrInstrumentName As String = "", _
                                   Optional ByVal pstrOptionType As String = "", _
                                   Optional ByVal pstrExpiryDate As String = "", _
                                   Optional ByVal pblnAutoRefresh As Boolean = True, _
                                   Optional ByVal pblnMultiSelect As Boolean = True)
        Dim objFormObject As frmMarketStatistics
        Try

            ' The cached Object is assigned to a frmMarketStatistics variable, so a cached object
            ' of another type throws here and is reported by the Catch.
            objFormObject = pobjMarketStatisticsFormObject
            ' The empty Then branch is the rebuild case: no form, or a different exchange, market
            ' or caller, falls through to the code after End If; only an exact match takes the
            ' Else path.
            If objFormObject Is Nothing OrElse objFormObject.ExchangeId <> pintExchangeId OrElse objFormObject.MarketId <> pintMarketId OrElse objFormObject.Caller IsNot pobjCallerForm Then  'New Statement..

            Else
                objFormObject.ExchangeId = pintExchangeId
                objFormObject.MarketId = pintMarketId
                objFormObject.MultiSelect = pblnMultiSelect
                objFormObject.Show()
                objFormObject.Focus()
                objFormObject.ReceiveFunctionName = pstrReceiveScripsFucnName
                ' Either ZALRORO flag turns on ISLDB. The flags are read again on reuse, so a reused
                ' form picks up their current values.
                If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then
                    objFormObject.ISLDB = True
                Else
                    objFormObject.ISLDB = False
                End If
                Exit Sub
            End If
            If Not pobjMarketStatisticsFormObject Is Nothing Then
                RemoveHandler objFormObject.SelectionFinished, AddressOf ReceiveSelectedScript
                objFormObject.Close()
                objFormObject = Nothing
            End If

            'Create new instance
            objFormObject = New frmMarketStatistics
            If (Not pobjMdiParent Is Nothing) Then objFormObject.Owner = pobjMdiParent
            objFormObject.Caller = pobjCallerForm
            objFormObject.ReceiveFunctionName = pstrReceiveScripsFucnName
            ' ISLDB is True when either ZALRORO flag is on, and False only when both are off.
            If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then
                objFormObject.ISLDB = True
            Else
                objFormObject.ISLDB = False
            End If
            objFormObject.MultiSelect = pblnMultiSelect

            ' Expiry lists follow the same rule as the search form: they are loaded only for
            ' market ids above MKT_EQUITY_VALUE.
            If gobjUtilityScript Is Nothing = False AndAlso pintMarketId > Constants.General.MKT_EQUITY_VALUE Then
                objFormObject.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                objFormObject.LongExpiryDates = gobjUtilityScript.FetchScriptLongExpiryDates(pintExchangeId, pintMarketId)
            End If

            objFormObject.ExchangeId = pintExchangeId
            objFormObject.MarketId = pintMarketId

            ' The form is shown before the exchange and market are fixed from a multi-leg caller,
            ' so those fixes apply to a form that is already visible.
            objFormObject.Show()
            objFormObject.Focus()

            If Not pobjCallerForm Is Nothing AndAlso pobjCallerForm.GetType Is GetType(frmMultiLegMW) Then
                ' Here the market watch helper is taken from the calling form itself, and each
                ' first entry is fixed only when it parses to a number above 0.
                Dim objMultilegMW = CType(pobjCallerForm, frmMultiLegMW)

                If Not objMultilegMW.MarketWatchHelper Is Nothing Then
                    If Not objMultilegMW.MarketWatchHelper.Exchanges Is Nothing AndAlso objMultilegMW.MarketWatchHelper.Exchanges.Count > 0 AndAlso objMultilegMW.MarketWatchHelper.Exchanges(0).ToString.Trim.Length > 0 AndAlso Integer.Parse(objMultilegMW.MarketWatchHelper.Exchanges(0)) > 0 Then
                        objFormObject.ExchangeId = Integer.Parse(objMultilegMW.MarketWatchHelper.Exchanges(0))
                        objFormObject.FixExchange()
                    End If
                    If Not objMultilegMW.MarketWatchHelper.Markets Is Nothing AndAlso objMultilegMW.MarketWatchHelper.Markets.Count > 0 AndAlso objMultilegMW.MarketWatchHelper.Markets(0).ToString.Trim.Length > 0 AndAlso Integer.Parse(objMultilegMW.MarketWatchHelper.Markets(0)) > 0 Then
                        objFormObject.MarketId = Integer.Parse(objMultilegMW.MarketWatchHelper.Markets(0))
                        objFormObject.FixMarket()
                    End If
                End If
            End If

            AddHandler objFormObject.SelectionFinished, AddressOf ReceiveSelectedScript
            ' As with the search form, the form is handed back so the next call can reuse it.
            pobjMarketStatisticsFormObject = objFormObject
        Catch ex As Exception
            pobjCallerForm.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, pobjCallerForm.Text, CustomDialogIcons.Exclamation)
        End Try
        pobjCallerForm.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Handles SelectionFinished from both forms. It reads the caller and the receive function name
    ''' carried in the event args, then calls that method on the caller through reflection, passing
    ''' sender and e as its two arguments. Only frmMultiLegMW callers that are neither disposed nor
    ''' disposing, and ScriptAddControl callers, are called; a Nothing caller or any other type gets
    ''' nothing.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Dim intBindingFlags As Integer

        With e
            Dim objCaller As Object = .Caller
            Dim objScripCollection As ScriptCollection = .Script
            Dim params() As Object = {sender, e}
            ' A MissingMethodException, raised when the name matches no member that can take these
            ' two arguments, is swallowed and the selection is dropped without notice; any other
            ' exception, including one thrown inside the target method, goes back to the form that
            ' raised the event.
            Try
                ' Public, non-public, instance and static flags let the target be a private or
                ' shared method of the caller's class.
                intBindingFlags = Reflection.BindingFlags.Public _
                                           Or Reflection.BindingFlags.NonPublic _
                                           Or Reflection.BindingFlags.Instance _
                                           Or Reflection.BindingFlags.InvokeMethod _
                                           Or Reflection.BindingFlags.Static

                'Check whether the function is valid or not and call function
                If Not objCaller Is Nothing Then
                    If objCaller.GetType Is GetType(frmMultiLegMW) AndAlso CType(objCaller, Form).IsDisposed = False AndAlso CType(objCaller, Form).Disposing = False Then
                        objCaller.GetType.InvokeMember(.ReceiveScripFuncName, intBindingFlags, Nothing, objCaller, params)
                    ElseIf objCaller.GetType Is GetType(ScriptAddControl) Then
                        objCaller.GetType.InvokeMember(.ReceiveScripFuncName, intBindingFlags, Nothing, objCaller, params)
                    End If

                End If

            Catch ex As MissingMethodException
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Does nothing for a Nothing or blank URL. The OpenReportsInBrowser setting chooses the
    ''' viewer; if reading it fails, the error is logged and the flag stays False, so the in-app
    ''' viewer is used.
    ''' </summary>
    Public Sub OpenWebReport(ByVal pstrURL As String, ByVal pstrTitle As String)
        Dim blnOpenInBrowser As Boolean
        Dim objConfigReader As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader

        If Not pstrURL Is Nothing AndAlso pstrURL.Trim.Length > 0 Then
            Try
                blnOpenInBrowser = objConfigReader.GetValue("OpenReportsInBrowser", GetType(Boolean))
            Catch ex As Exception
                Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file in OpenWebReport" & ex.Message)
            End Try

            If blnOpenInBrowser = True Then
                ' Process.Start with a URL hands it to the system's default handler, which is
                ' normally the browser.
                System.Diagnostics.Process.Start(pstrURL)
            Else
                ' The in-app viewer opens as a child of the main MDI window, and each call creates
                ' a new one.
                Dim objOneToOneRatioIntraday As New frmUseFullLinks(pstrURL, pstrTitle)
                objOneToOneRatioIntraday.MdiParent = gfrmMDIMain
                objOneToOneRatioIntraday.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escapes only percent, ampersand and space, in that order, and passes every other character
    ''' through. Percent must go first, or the %26 and %20 made by the later steps would become
    ''' %2526 and %2520. Example: " a b&amp;c% " trims to "a b&amp;c%", then becomes "a b&amp;c%25",
    ''' "a b%26c%25" and "a%20b%26c%25". Nothing or a blank string is returned as given, untrimmed.
    ''' </summary>
    Public Function CastHTTPRequest(ByVal pstrUrl As String) As String
        If Not pstrUrl Is Nothing AndAlso pstrUrl.Trim.Length > 0 Then
            'Replace % contained in url with %25
            pstrUrl = pstrUrl.Trim.Replace("%", "%25")

            'Replace & contained in url with %26
            pstrUrl = pstrUrl.Trim.Replace("&", "%26")

            'Replace space contained in url with %20
            pstrUrl = pstrUrl.Trim.Replace(" ", "%20")
        End If

        Return pstrUrl
    End Function

#End Region

#Region " Alert Implementation."

    ''' <summary>
    ''' Reads the useful links from the file and returns the collection of links
    ''' </summary>
    ''' <param name="pstrFileName">Name of the File including the extension</param>
    ''' <returns>Collection of Links</returns>
    ''' <remarks></remarks>
    Public Function ReadUsefullLinks(ByVal pstrFileName As String) As System.Collections.ArrayList
        Dim objStreamReader As System.IO.StreamReader = Nothing
        Dim objUseFullLinks As System.Collections.ArrayList = Nothing
        Dim strArray() As String
        Dim strUsefulLinks As String
        Dim intCounter As Integer

        ' Returns Nothing when the file is missing from the executable's folder, an empty list
        ' when the file is blank, and otherwise one entry for each non-blank trimmed line.
        If System.IO.File.Exists(Application.StartupPath & "\" & pstrFileName) Then
            Try
                objUseFullLinks = New System.Collections.ArrayList
                objStreamReader = System.IO.File.OpenText(Application.StartupPath & "\" & pstrFileName)
                strUsefulLinks = objStreamReader.ReadToEnd

                If strUsefulLinks.Trim.Length > 0 Then
                    ' Converting vbCrLf to a Char keeps only its carriage return, so the split is
                    ' on CR, and Trim removes the line feed left at the start of each following
                    ' piece. Example: "a", CR, LF, "b" splits into "a" and LF + "b", which are
                    ' stored as "a" and "b".
                    strArray = strUsefulLinks.Split(New Char() {vbCrLf})

                    For intCounter = 0 To strArray.Length - 1
                        If strArray(intCounter).Trim.Length > 0 Then
                            objUseFullLinks.Add(strArray(intCounter).Trim)
                        End If
                    Next
                End If
            Catch ex As Exception
                ' On a read error the list is still returned, holding whatever lines were added
                ' before the failure.
                Logger.WriteLog("Error in ReadUsefullLinks" & ex.Message)
            Finally
                ' The reader is closed in Finally, on both the normal path and the error path.
                If Not objStreamReader Is Nothing Then
                    objStreamReader.Close()
                    objStreamReader = Nothing
                End If
            End Try
            Return objUseFullLinks
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Writes the given link to a given file
    ''' </summary>
    ''' <param name="pstrFileName">File name to which link needs to be written, including extension</param>
    ''' <param name="pstrFileContent">Link in string format</param>
    ''' <remarks></remarks>
    Public Sub WriteLinkToFile(ByVal pstrFileName As String, ByVal pstrFileContent As String, Optional ByVal pblnAppendToFile As Boolean = True)
        Dim objStreamWriter As System.IO.StreamWriter = Nothing

        Try
            ' The file is created in the executable's folder if missing; with pblnAppendToFile set
            ' to False, its contents are replaced.
            objStreamWriter = New System.IO.StreamWriter(Application.StartupPath & "\" & pstrFileName, pblnAppendToFile)
            ' The line break is written before the link, so each appended link starts on its own
            ' line; a file written from scratch therefore begins with an empty line, which
            ' ReadUsefullLinks skips as blank.
            objStreamWriter.Write(vbCrLf)
            objStreamWriter.Write(pstrFileContent)
            objStreamWriter.Flush()
        Catch ex As Exception
            ' Errors are only logged, and the caller can't tell that the write failed.
            Logger.WriteLog("Error in WriteLinkToFile" & ex.Message)
        Finally
            If Not objStreamWriter Is Nothing Then
                objStreamWriter.Close()
                objStreamWriter = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Maps an alert comparison string to its numeric id by exact match; a string that matches none
    ''' of the three falls through the Select and returns the Integer default, 0.
    ''' </summary>
    Public Function GetTypeId(ByVal pstrType As String) As Integer
        Select Case pstrType
            Case TYPE_GREATER_EQUAL
                Return TYPE_GREATER_EQUAL_VALUE
            Case TYPE_LESS_EQUAL
                Return TYPE_LESS_EQUAL_VALUE
            Case TYPE_EQUAL
                Return TYPE_EQUAL_VALUE
        End Select
    End Function

    ''' <summary>
    ''' Reverse of GetTypeId: an id that matches none of the three gives Nothing.
    ''' </summary>
    Public Function GetTypeValue(ByVal pintType As Integer) As String
        Dim strType As String = Nothing
        Select Case pintType
            Case TYPE_GREATER_EQUAL_VALUE
                strType = TYPE_GREATER_EQUAL
            Case TYPE_LESS_EQUAL_VALUE
                strType = TYPE_LESS_EQUAL
            Case TYPE_EQUAL_VALUE
                strType = TYPE_EQUAL
        End Select
        Return strType
    End Function

    ''' <summary>
    ''' An unknown or Nothing tag defaults to VALUE_TYPE_AMOUNT, so only the percentage tag yields
    ''' VALUE_TYPE_PERCENTAGE.
    ''' </summary>
    Public Function GetValueTypeId(ByVal pstrValueType As String) As Integer
        Dim intValueTypeId As Integer = VALUE_TYPE_AMOUNT
        Select Case pstrValueType
            Case Constants.General.AMOUNT_TAG
                intValueTypeId = VALUE_TYPE_AMOUNT
            Case Constants.General.PERCENTAGE_TAG
                intValueTypeId = VALUE_TYPE_PERCENTAGE
        End Select
        Return intValueTypeId
    End Function

    ''' <summary>
    ''' Likewise returns AMOUNT_TAG for any id other than VALUE_TYPE_PERCENTAGE.
    ''' </summary>
    Public Function GetValueType(ByVal pintValueType As Integer) As String
        Dim strValeTypeId As String = Constants.General.AMOUNT_TAG
        Select Case pintValueType
            Case VALUE_TYPE_AMOUNT
                strValeTypeId = Constants.General.AMOUNT_TAG
            Case VALUE_TYPE_PERCENTAGE
                strValeTypeId = Constants.General.PERCENTAGE_TAG
        End Select
        Return strValeTypeId
    End Function

    ''' <summary>
    ''' Maps a price type id to its display name, or to Nothing for an id not listed.
    ''' </summary>
    Public Function GetPriceTypeName(ByVal pintPriceTypeId As Integer) As String
        Dim strPriceTypeName As String = Nothing
        Select Case pintPriceTypeId
            Case PRICETYPE_LTP_VALUE
                strPriceTypeName = PRICETYPE_LTP
            Case PRICETYPE_LTPCHANGE_VALUE
                strPriceTypeName = PRICETYPE_LTPCHANGE
            Case PRICETYPE_MBPBUY_VALUE
                strPriceTypeName = PRICETYPE_MBPBUY
            Case PRICETYPE_MBPSELL_VALUE
                strPriceTypeName = PRICETYPE_MBPSELL
            Case PRICETYPE_ARBITRAG_VALUE
                strPriceTypeName = PRICETYPE_ARBITRAG
            Case PRICETYPE_TRADEVOLUME_VALUE
                strPriceTypeName = PRICETYPE_TRADEVOLUME
            Case PRICETYPE_TRADEVOLUMEVALUE_VALUE
                strPriceTypeName = PRICETYPE_TRADEVOLUMEVALUE
            Case PRICETYPE_LOWERCIRCUIT_VALUE
                strPriceTypeName = PRICETYPE_LOWERCIRCUIT
            Case PRICETYPE_UPPERCIRCUIT_VALUE
                strPriceTypeName = PRICETYPE_UPPERCIRCUIT
            Case PRICETYPE_INDEX_VALUE
                strPriceTypeName = PRICETYPE_INDEX
            Case PRICETYPE_INDEXCHANGE_VALUE
                strPriceTypeName = PRICETYPE_INDEXCHANGE
            ' The three percentage variants reuse the names of their absolute counterparts, so the
            ' returned name alone doesn't tell, for example, LTP change apart from LTP change
            ' percentage.
            Case PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                strPriceTypeName = PRICETYPE_LTPCHANGE
            Case PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                strPriceTypeName = PRICETYPE_ARBITRAG
            Case PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                strPriceTypeName = PRICETYPE_INDEXCHANGE
        End Select
        Return strPriceTypeName
    End Function

#End Region

#Region "Public Properties............"

#End Region

End Module
