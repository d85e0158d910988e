' Converts between list and combo box text and stored id strings for order types, categories and
' margin types, and loads saved strings into date pickers and check boxes. It also clears or
' validates a contract selector. It opens a contract search form and reuses the open one only when
' exchange, market and caller all match. When a selection is made, ReceiveSelectedScript calls
' back into the caller through reflection, using a method name passed in as a string. The docking
' section keeps its latest DockingManager and WindowContent in module fields and cancels hiding
' and context menus so the panel stays shown. FillOrderType sets the item positions that
' SetOrderType selects by index.
Imports GUI
Imports ContractSelector
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Constants
Imports Search
Imports CommonDialog
Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Docking
Imports System.ComponentModel

Module modGeneralUtility

    ''' <summary>
    ''' Both fields are replaced on each ShowDockableMsgPnl call, so they refer only to the most
    ''' recently created manager and window content.
    ''' </summary>
    Private dockmanger As DockingManager
    Private wc As WindowContent

    'utility function to handle The order type
#Region "Utility Functions to handle Order Types"

    ''' <summary>
    ''' Fill the order type listbox with the available order types
    ''' </summary>
    Public Sub FillOrderType( _
                              ByRef pcboExchange As cmpCombobox, _
                              ByRef pcboMarket As cmpCombobox, _
                              ByRef pcboSegment As cmpCombobox, _
                              ByRef plbxOrderType As ListBox)

        ' Clearing first keeps repeated calls from duplicating items. The exchange, market and
        ' segment arguments are not read, so every call gives the same list. Intraday lands at
        ' index 0 and delivery at index 1, which are the indexes SetOrderType selects.
        plbxOrderType.Items.Clear()

        plbxOrderType.Items.Add(General.ORDER_TYPE_INTRADAY)
        plbxOrderType.Items.Add(General.ORDER_TYPE_DELIVERY)
    End Sub

    ''' <summary>
    ''' Fetches the orderTypes from control
    ''' </summary>
    Public Function GetOrderTypes(ByRef plbxOrderType As ListBox) As String
        Dim strOrderTypes As String = ""
        Dim strVal As String = ""
        For intCount As Integer = 0 To plbxOrderType.SelectedItems.Count - 1
            ' Each selected item is mapped. Matching ignores case.
            If (plbxOrderType.GetItemText(plbxOrderType.SelectedItems(intCount)).ToUpper() = General.ORDER_TYPE_INTRADAY.ToUpper()) Then strVal = General.ORDER_TYPE_INTRADAY_VALUE
            If (plbxOrderType.GetItemText(plbxOrderType.SelectedItems(intCount)).ToUpper() = General.ORDER_TYPE_DELIVERY.ToUpper()) Then strVal = General.ORDER_TYPE_DELIVERY_VALUE

            ' The comma is omitted after the last item, so two items give "a,b". No selection
            ' returns "".
            If intCount = plbxOrderType.SelectedItems.Count - 1 Then
                strOrderTypes = strOrderTypes & strVal
            Else
                strOrderTypes = strOrderTypes & strVal & ","
            End If
        Next
        Return strOrderTypes
    End Function

    ''' <summary>
    ''' Sets the order type
    ''' </summary>
    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As ListBox)
        ' Nothing returns without touching the list. The method only adds selections and never
        ' clears any that are already made.
        If pstrOrderTypeId Is Nothing Then
            Exit Sub
        End If

        ' Each part is trimmed before comparing, so spaces around the commas do not stop a match.
        ' A part equal to neither value constant is ignored.
        Dim arrstrOrderTypeId() As String = pstrOrderTypeId.Split(",")
        For intCount As Integer = 0 To arrstrOrderTypeId.Length - 1
            ' CStr turns the value constants into strings, so they compare with the split parts
            ' whatever their declared type.
            If arrstrOrderTypeId(intCount).Trim() = CStr(General.ORDER_TYPE_INTRADAY_VALUE) Then plbxOrderType.SetSelected(0, True)
            If arrstrOrderTypeId(intCount).Trim() = CStr(General.ORDER_TYPE_DELIVERY_VALUE) Then plbxOrderType.SetSelected(1, True)
        Next
    End Sub
#End Region

    'utility function to handle Category
#Region "Utility Functions to handle Category"

    ''' <summary>
    ''' Category name
    ''' </summary>
    Public Function GetCategoryType(ByVal pstrCategory As String) As String
        Dim strCategoryType As String = ""

        ' Nothing is handled before Select Case. An id matching neither value also returns "". The
        ' id is compared as given, without trimming or upper-casing.
        If pstrCategory Is Nothing Then Return ""

        Select Case pstrCategory
            Case General.CTGRY_SECURITIES_VALUE : strCategoryType = General.CTGRY_SECURITIES
            Case General.CTGRY_COMMODITIES_VALUE : strCategoryType = General.CTGRY_COMMODITIES
        End Select

        Return strCategoryType
    End Function

    ''' <summary>
    ''' Fetches the category Id
    ''' </summary>
    Public Function GetCategoryTypeId(ByVal pstrCategory As String) As String
        Dim strCategoryTypeId As String = ""

        If pstrCategory Is Nothing Then Return ""

        ' The input and both names are trimmed or upper-cased, so display text maps back to its id
        ' regardless of case or surrounding spaces. This is the reverse of GetCategoryType.
        Select Case pstrCategory.Trim().ToUpper()
            Case General.CTGRY_SECURITIES.ToUpper()
                strCategoryTypeId = General.CTGRY_SECURITIES_VALUE
            Case General.CTGRY_COMMODITIES.ToUpper()
                strCategoryTypeId = General.CTGRY_COMMODITIES_VALUE
        End Select

        Return strCategoryTypeId
    End Function

#End Region

    'utility function to handle Date control
#Region "Utility Functions to handle Date control"

    ''' <summary>
    ''' Set the date control value
    ''' </summary>
    Public Sub SetDateControlValue(ByRef dtpControl As DateTimePicker, ByVal strData As String)
        ' Blank or unparsable text unchecks the picker and leaves its Value unchanged. Only text
        ' that IsDate accepts is converted and assigned.
        If Trim(strData) = "" Or Not IsDate(strData) Then
            dtpControl.Checked = False
        Else
            dtpControl.Value = CDate(strData)
        End If
    End Sub
#End Region

    'utility function to handle CheckBox
#Region "Utility Functions to handle CheckBox"

    ''' <summary>
    ''' set the check control value
    ''' </summary>
    Public Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)
        ' Only "1" after trimming checks the box. Any other text, including "0" or "true",
        ' unchecks it. Nothing also unchecks it, because Trim returns "" for Nothing.
        If Trim(strData) = "1" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

#End Region

    'utility function to handle margintype
#Region "Utility Functions to handle Margin Type"

    ''' <summary>
    ''' Fill the margin type combo box
    ''' </summary>
    Public Sub FillMarginType(ByRef pcboMarginType As cmpCombobox)
        ' The blank first entry gives the user a way to choose no margin type. Only the percentage
        ' name is offered, although the Get and Set functions below also map board lot amount and
        ' single security.
        pcboMarginType.Items.Clear()

        pcboMarginType.Items.Add("")
        pcboMarginType.Items.Add(General.MARGIN_TYPE_PERCENTAGE)
    End Sub

    ''' <summary>
    ''' Fetches the Margin type Id from control
    ''' </summary>
    Public Function GetMarginTypeId(ByRef pcboMarginType As cmpCombobox) As String
        Dim strMarginTypeId As String = ""

        ' The text is upper-cased and then compared with the name constants as written. Text that
        ' matches none of the three names returns "-1".
        Select Case pcboMarginType.Text.ToUpper()
            Case General.MARGIN_TYPE_BOARDLOTAMT
                strMarginTypeId = General.MARGIN_TYPE_BOARDLOTAMT_VALUE
            Case General.MARGIN_TYPE_SINGLESECURITY
                strMarginTypeId = General.MARGIN_TYPE_SINGLESECURITY_VALUE
            Case General.MARGIN_TYPE_PERCENTAGE
                strMarginTypeId = General.MARGIN_TYPE_PERCENTAGE_VALUE
            Case Else
                strMarginTypeId = "-1"
        End Select

        Return strMarginTypeId
    End Function

    ''' <summary>
    ''' Set the margin type
    ''' </summary>
    Public Sub SetMarginTypeId(ByRef pcboMarginType As cmpCombobox, ByVal pstrValue As String)
        Dim strMarginTypeId As String = ""

        ' The combo is set through Text, not by index, and gets the upper-cased name. An unknown
        ' id sets the text to empty.
        Select Case pstrValue
            Case General.MARGIN_TYPE_BOARDLOTAMT_VALUE
                strMarginTypeId = General.MARGIN_TYPE_BOARDLOTAMT.ToUpper()
            Case General.MARGIN_TYPE_SINGLESECURITY_VALUE
                strMarginTypeId = General.MARGIN_TYPE_SINGLESECURITY.ToUpper()
            Case General.MARGIN_TYPE_PERCENTAGE_VALUE
                strMarginTypeId = General.MARGIN_TYPE_PERCENTAGE.ToUpper()
            Case Else
                strMarginTypeId = ""
        End Select

        pcboMarginType.Text = strMarginTypeId
    End Sub

#End Region

    'utility function to handle ContarctSelector
#Region "Utility Functions to handle ContarctSelector"

    ''' <summary>
    ''' Clear the contract selector
    ''' </summary>
    Public Sub ClearContract(ByRef pobjContractSelector As ContractSelector.ContractSelector)
        ' Only the displayed contract fields are reset. MarketId is not touched.
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
    End Sub

    ''' <summary>
    ''' Validate the contract
    ''' </summary>
    Public Function ValidateContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.ContractSelector, ByRef pobjUtilityScript As UtilityScript, ByVal pstrExchangeId As String) As Boolean
        ' The strike is kept in a String, so the comparison and the multiplication depend on
        ' implicit conversion. Text that cannot convert throws InvalidCastException, which is not
        ' caught here. Example: "12.5" becomes 1250, stored back as "1250". Zero or a negative
        ' strike is passed unchanged.
        Dim strStrikePrice As String = pobjContractSelector.DisplayStrikePrice

        If strStrikePrice > 0 Then strStrikePrice = strStrikePrice * 100

        ' The exchange id is converted with CInt, so a non-numeric id throws. The expiry is turned
        ' into its long form by GetLongExpiryDateForScript before ValidateScript receives it.
        Return pobjUtilityScript.ValidateScript(CInt(pstrExchangeId), pobjContractSelector.MarketId, pobjContractSelector.InstrumentName, pobjUtilityScript.GetLongExpiryDateForScript(CInt(pstrExchangeId), pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), strStrikePrice, pobjContractSelector.OptionType, pobjContractSelector.Symbol, Nothing)
    End Function
#End Region

    ''' <summary>
    ''' The form argument is ByRef, so the caller's variable ends up holding either the reused form
    ''' or the newly created one. This keeps one search form per caller variable.
    ''' </summary>
    Public Sub ShowScripSearchForm(ByVal pobjUtililtyScrip As UtilityScript, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                         ByRef pobjSearchFormObject As frmSearchContracts, ByVal pobjCallerForm As Object, ByVal pobjMdiParent As Form, ByVal pstrReceiveScripsFucnName As String, Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", _
                         Optional ByVal pstrOptionType As String = "", Optional ByVal pstrExpiryDate As String = "", Optional ByVal pstrSeries As String = "", Optional ByVal pblnAutoRefresh As Boolean = True)
        Try
            Dim bFormOpenedAlready As Boolean = False
            'If the form instance is already opened, then set the selected exchange and market value
            'bring the form into focus and pass the parameters and return the function.
            If Not pobjSearchFormObject Is Nothing AndAlso Not pobjSearchFormObject.IsDisposed AndAlso (pobjSearchFormObject.ExchangeId = pintExchangeId AndAlso pobjSearchFormObject.MarketId = pintMarketId) AndAlso pobjSearchFormObject.Caller Is pobjCallerForm Then
                bFormOpenedAlready = True
            Else
                bFormOpenedAlready = False
                ' The SelectionFinished handler is detached before Close, so the discarded form
                ' cannot still deliver a selection through ReceiveSelectedScript.
                If Not pobjSearchFormObject Is Nothing Then
                    RemoveHandler pobjSearchFormObject.SelectionFinished, AddressOf ReceiveSelectedScript
                    pobjSearchFormObject.Close()
                    pobjSearchFormObject = Nothing
                End If
                pobjSearchFormObject = New frmSearchContracts
                If pobjMdiParent IsNot Nothing Then
                    pobjSearchFormObject.MdiParent = pobjMdiParent
                End If
            End If

            ' A reused form gets the new receive name and a new search. Caller, MultiSelect and
            ' the expiry lists keep their earlier values. No handler is added, because the one
            ' attached when the form was created is still there.
            If bFormOpenedAlready Then
                pobjSearchFormObject.Show()
                pobjSearchFormObject.Focus()
                pobjSearchFormObject.ExchangeId = pintExchangeId
                pobjSearchFormObject.MarketId = pintMarketId
                pobjSearchFormObject.ReceiveFunctionName = pstrReceiveScripsFucnName
                pobjSearchFormObject.FindScrip(pstrSymbol, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh)

                Exit Sub
            End If

            pobjSearchFormObject.Caller = pobjCallerForm
            pobjSearchFormObject.ReceiveFunctionName = pstrReceiveScripsFucnName
            pobjSearchFormObject.MultiSelect = False

            ' Expiry lists are loaded only when a UtilityScript is supplied and the market id is
            ' above MKT_EQUITY_VALUE and is not MKT_EGR_VALUE.
            If pobjUtililtyScrip IsNot Nothing AndAlso pintMarketId > General.MKT_EQUITY_VALUE AndAlso pintMarketId <> General.MKT_EGR_VALUE Then
                pobjSearchFormObject.ExpiryDates = pobjUtililtyScrip.FetchScriptExpiryDates(pintExchangeId.ToString(), pintMarketId.ToString())
                pobjSearchFormObject.LongExpiryDates = pobjUtililtyScrip.FetchScriptLongExpiryDates(pintExchangeId.ToString(), pintMarketId.ToString())
            End If

            If pobjCallerForm IsNot Nothing Then
                ' For callers whose ToString equals one of these two names, the search form's
                ' exchange and market are fixed.
                If pobjCallerForm.ToString = "UserConfiguration.RightsLimits" OrElse pobjCallerForm.ToString = "UserConfiguration.TradingRights" Then
                    pobjSearchFormObject.FixExchange()
                    pobjSearchFormObject.FixMarket()
                End If
            End If
            ' Exchange and market are set after Show, and FindScrip then runs the search with the
            ' optional filters. The handler is attached last, after Activate.
            pobjSearchFormObject.Show()
            pobjSearchFormObject.Focus()
            pobjSearchFormObject.ExchangeId = pintExchangeId
            pobjSearchFormObject.MarketId = pintMarketId
            pobjSearchFormObject.FindScrip(pstrSymbol, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh)
            pobjSearchFormObject.Activate()
            AddHandler pobjSearchFormObject.SelectionFinished, AddressOf ReceiveSelectedScript
        Catch ex As Exception
            ' Errors appear in a message box titled with the caller's text instead of propagating.
            ' Finally restores the default cursor whether or not an error occurred.
            pobjCallerForm.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", pobjCallerForm.Text, CustomDialogIcons.Information)
        Finally
            pobjCallerForm.Cursor = Cursors.Default
        End Try
    End Sub

    'a delegate to send the script information to receiving form
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        ' The method named by e.ReceiveScripFuncName is invoked on e.Caller with the arguments
        ' (sender, e), so that method must accept those two arguments. DeclaredOnly limits the
        ' search to methods declared on the caller's own type, not inherited ones. NonPublic lets
        ' private handlers be found.
        Dim objCaller As Object = e.Caller
        ' In VB the bound 1 gives two elements, indexes 0 and 1.
        Dim arrobjParam(1) As Object
        Dim bindFlags As Reflection.BindingFlags = Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly
        Dim objReturnScriptInfo As ScriptCollection = e.Script
        Dim strErrorMessage As String

        Try
            'the input param as the messsage recieved
            arrobjParam(0) = sender
            arrobjParam(1) = e

            objCaller.GetType.InvokeMember(e.ReceiveScripFuncName, bindFlags, Nothing, objCaller, arrobjParam)

        Catch ex As MissingMethodException
            ' Only MissingMethodException is caught, and it goes to debug output alone. Any other
            ' exception from the invoked method propagates to the form raising SelectionFinished.
            strErrorMessage = "Error while calling the ReceiveSelectedScript : " & ex.Message
            Debug.Write(strErrorMessage)
        End Try
    End Sub

#Region "For Docking the message pool page to main application"


    ''' <summary>
    ''' Show the dockable message panel on the container control (parent form) passed to this function
    ''' </summary>
    ''' <remarks>When dockstyle = DockingStyle.Floating then need to pass the "pobjContainerControl" as null</remarks>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As ContainerControl, ByRef pobjControlOfInterest As Control, ByVal pstrTitle As String, ByVal dockstyle As Integer, Optional ByRef pobjInnerControl As Control = Nothing)
        ' Each call creates a new manager attached to the given container and overwrites the
        ' module field.
        dockmanger = New DockingManager(pobjContainerControl, VisualStyle.IDE)

        If pobjInnerControl IsNot Nothing Then
            dockmanger.InnerControl = pobjInnerControl
        End If


        ' The content wraps the caller's control. It takes the container's back colour and has no
        ' close button.
        Dim lobjContent As New Content(dockmanger)

        lobjContent.Control = pobjControlOfInterest
        lobjContent.Title = pstrTitle
        lobjContent.FullTitle = pstrTitle
        lobjContent.CloseButton = False
        lobjContent.Control.BackColor = pobjContainerControl.BackColor

        ' Docked and auto-hidden sizes are 250 by 100. The floating size is 250 by 450.
        lobjContent.AutoHideSize = New Size(250, 100)
        lobjContent.DisplaySize = New Size(250, 100)
        lobjContent.FloatingSize = New Size(250, 450)

        dockmanger.Contents.Add(lobjContent)
        ' The dockstyle integer is passed to AddContentWithState, which positions the content and
        ' returns the WindowContent kept in wc. The content is then added to that same window
        ' content.
        wc = dockmanger.AddContentWithState(lobjContent, dockstyle)

        dockmanger.AddContentToWindowContent(lobjContent, wc)

        dockmanger.AutoResize = False
        dockmanger.ShowAllContents()

        ' Together with CloseButton = False, these handlers stop the user from hiding the panel or
        ' opening its context menu.
        AddHandler dockmanger.ContentHiding, AddressOf ContentHidden
        AddHandler dockmanger.ContextMenu, AddressOf OnContextMenu
    End Sub

    ''' <summary>
    ''' Every hide request from the manager is cancelled, whichever content raised it.
    ''' </summary>
    Public Sub ContentHidden(ByVal c As Content, ByVal cea As System.ComponentModel.CancelEventArgs)
        cea.Cancel = True
    End Sub

    Public Sub OnContextMenu(ByVal pm As Crownwood.Magic.Menus.PopupMenu, ByVal cea As CancelEventArgs)
        ' Cancelling the event suppresses the docking popup menu.
        cea.Cancel = True
    End Sub

#End Region

    Public ReadOnly Property IsInDesignerMode() As Boolean
        Get
            ' The process name is compared after trimming and upper-casing, so "devenv" in any
            ' case counts as running inside the Visual Studio host.
            If Process.GetCurrentProcess().ProcessName.Trim().ToUpper().Equals("DEVENV") Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
End Module
