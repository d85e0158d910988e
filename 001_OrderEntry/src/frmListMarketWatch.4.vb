' Imports a market watch definition from an XML file into the server and the local market watch
' list, and runs the option chain selector on this form. ImportMarketWatch reads the file's header
' fields and market fields and posts them. On success it records the returned id in
' gobjMarketWatchColl and refreshes open forms. It then posts the file's tokens under that id and
' opens the result; a name clash can be retried with a random suffix. GetFormulaIdForUser is
' called during the import to copy a referenced formula for the current user, and ComboBoxItem
' pairs a market watch id and name for list controls.
#Region "Imports"

Imports RecordSplitter
Imports System.IO
Imports Utilities.UtilitiesHelper.UtilityEMS
Imports Utilities.UtilitiesHelper.UtilityExcel
Imports Constants
Imports Constants.FrontEndLists
Imports Infrastructure
Imports Constants.FrontEndMenuLists
Imports ZALRORO
Imports ZALRORO.LocalMarketWatch
Imports System.Xml
Imports Infrastructure.Logger
Imports Utilities.ScriptCollection
Imports Search
Imports CommonDialog

#End Region

Partial Public Class frmListMarketWatch
    Inherits GUI.cmpForm

    ''' <summary>
    ''' SIZE takes the value 2, the count of the members before it.
    ''' </summary>
    Private Enum Parameters
        ExchangeId = 0
        Market
        SIZE
    End Enum

    ''' <summary>
    ''' Positions in the name and value arrays that GetFormulaIdForUser sends when adding a formula;
    ''' members start at 0, so Formula is 2 and NoOfLegs is 3. Only the first four positions are
    ''' filled there.
    ''' </summary>
    Public Enum SaveParameters
        BackOfficeId
        FormulaName
        Formula
        NoOfLegs
        Rowstate
        FormulaId
        size

    End Enum

    ''' <summary>
    ''' BackOfficeId is 0, LoginId 1 and SIZE 2, the count of the two before it.
    ''' </summary>
    Public Enum UserStock
        BackOfficeId
        LoginId
        SIZE
    End Enum


#Region "Private Member Variables"
#End Region

    ''' <summary>
    ''' Lets the user pick a file, parses it as XML and posts it in two server calls: first the
    ''' market watch with its fields, then its tokens under the id the server returned. The While
    ''' loop repeats only the first call, and only after the user agrees to rename a name the server
    ''' reports as existing; every other outcome leaves the loop.
    ''' </summary>
    Private Sub ImportMarketWatch()

        Dim lngMarketWatchId As Long
        Dim lblnFound As Boolean
        Dim pobjOpenFileDialog As New OpenFileDialog()
        pobjOpenFileDialog.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        Dim pstrNewName As String = ""
        ' Set after the first pass so formula ids are translated once; the translated ids are
        ' written back into the loaded document, so a rename retry reuses them instead of copying
        ' the formulas again.
        Dim lblnFormulasCopied As Boolean = False
        ' Cancelling the dialog returns before any server call.
        If pobjOpenFileDialog.ShowDialog() = DialogResult.OK Then
            Dim lobjFileInfo As New FileInfo(pobjOpenFileDialog.FileName)
        Else
            Exit Sub
        End If

        Dim strFileName As String = pobjOpenFileDialog.FileName
        Dim xmlDoc As XmlDocument = Nothing
        xmlDoc = New XmlDocument()
        ' With no resolver, loading does not fetch external DTDs or entities that the file
        ' references.
        xmlDoc.XmlResolver = Nothing
        Try
            ' A file that is not well-formed XML is reported to the user and logged, and the
            ' import stops.
            xmlDoc.Load(strFileName)
        Catch ex As Exception
            MessageBox_Show(Me, "Unable to load MarketWatch", gstrMyTitle, Text, MessageBoxIcon.Information)
            WriteLog("Error in loading MarketWatch : " & ex.Message)
            Exit Sub
        End Try


        While True
            ' Fresh lists on each pass, so a retry rebuilds every parameter, now with the renamed
            ' MWName.
            Dim arrlstParamNames As New ArrayList
            Dim arrlstListParamValue As New ArrayList
            Dim arrlstMarketWatchTokenParamNames As New ArrayList
            Dim arrlstMarketWatchTokenParamValue As New ArrayList

            Try
                Dim xmlNodeList As XmlNodeList = xmlDoc.SelectNodes("/MarketWatch")
                Dim innerNode As XmlNode
                For Each innerNode In xmlNodeList
                    ' Takes every child of the root except the last two; a root with five children
                    ' contributes its first three. Child element names become parameter names
                    ' unchanged.
                    For i As Integer = 0 To innerNode.ChildNodes.Count - 3
                        arrlstParamNames.Add(innerNode.ChildNodes.Item(i).Name)
                        ' A child whose name contains MWUSID gets the logged-in user's id instead
                        ' of the value in the file.
                        If innerNode.ChildNodes.Item(i).Name.Contains("MWUSID") Then
                            arrlstListParamValue.Add(gobjUtilityLoginDetails.UserId.ToString())
                        Else
                            If innerNode.ChildNodes.Item(i).Name.Contains("MWName") Then
                                ' pstrNewName is set only by the rename branch at the end of the
                                ' loop; with name Alpha and suffix 42 the value sent is Alpha_42.
                                ' It is cleared once used.
                                If pstrNewName <> "" Then
                                    arrlstListParamValue.Add(innerNode.ChildNodes.Item(i).InnerText + "_" + pstrNewName)
                                    pstrNewName = ""
                                Else
                                    arrlstListParamValue.Add(innerNode.ChildNodes.Item(i).InnerText)
                                End If

                            Else
                                arrlstListParamValue.Add(innerNode.ChildNodes.Item(i).InnerText)
                            End If
                        End If

                        Console.Write(innerNode.ChildNodes.Item(i).Name & ":" & innerNode.ChildNodes.Item(i).InnerText)
                        Console.Write(vbCrLf)
                    Next


                Next

                ' Each MarketField's children are numbered by the field's position, so the first
                ' field's MWFFMId is sent as MWFFMId0 and the second's as MWFFMId1.
                xmlNodeList = xmlDoc.SelectNodes("/MarketWatch/MarketFields/MarketField")
                Dim counter As Integer = 0
                For Each innerNode In xmlNodeList
                    For i As Integer = 0 To innerNode.ChildNodes.Count - 1
                        arrlstParamNames.Add(innerNode.ChildNodes.Item(i).Name & counter.ToString())
                        If innerNode.ChildNodes.Item(i).Name.Contains("MWFFMId") Then
                            ' A non-zero formula id is swapped, on the first pass only, for the id
                            ' GetFormulaIdForUser returns, which is 0 when the copy fails. CInt
                            ' throws on non-numeric text, which ends the import through the Catch
                            ' below.
                            If Not lblnFormulasCopied AndAlso CInt(innerNode.ChildNodes.Item(i).InnerText.ToString()) <> 0 Then
                                innerNode.ChildNodes.Item(i).InnerText = GetFormulaIdForUser(innerNode.ChildNodes.Item(i).InnerText)
                            End If
                        End If

                        arrlstListParamValue.Add(innerNode.ChildNodes.Item(i).InnerText)

                        Console.Write(innerNode.ChildNodes.Item(i).Name & counter.ToString() & ":" & innerNode.ChildNodes.Item(i).InnerText)
                        Console.Write(vbCrLf)
                    Next
                    counter += 1
                Next
                lblnFormulasCopied = True
            Catch ex As Exception
                WriteLog(ex.ToString())
                MessageBox_Show(Me, "Unable to load MarketWatch", gstrMyTitle, Text, MessageBoxIcon.Information)
                Exit Sub
            End Try


            ' Two empty name and value pairs end the list; the token request below ends the same
            ' way.
            arrlstParamNames.Add("")
            arrlstListParamValue.Add("")
            arrlstParamNames.Add("")
            arrlstListParamValue.Add("")

            Dim MarketWatchUrl As String = Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH

            Dim strinputvalue As String = ""
            Dim rowParams As String()
            Dim rowValues As String()
            ' Names and values stay index-aligned because every branch above adds exactly one of
            ' each.
            rowParams = DirectCast(arrlstParamNames.ToArray(GetType(String)), String())
            rowValues = DirectCast(arrlstListParamValue.ToArray(GetType(String)), String())

            strinputvalue = GetDataFromServer(MarketWatchUrl, rowParams, rowValues, False, Nothing, False, "")

            mobjRecordHelper = New RecordHelper(strinputvalue)
            Dim _RecordHelper As New RecordHelper(strinputvalue)

            ' Field (0,0) of the reply is 0 on success; row 1 then holds the new market watch id
            ' in column 0 and its stored name in column 2.
            If _RecordHelper.getField(0, 0) = 0 Then

                lblnFound = False
                ' An existing entry with the same id only takes the new name; otherwise a new
                ' entry of Type 1 is added and the market watch count grows by one.
                For Each lobjLocalMarketWatch As MarketWatch In gobjMarketWatchColl
                    If lobjLocalMarketWatch.Id = _RecordHelper.getField(1, 0) Then
                        lblnFound = True
                        lobjLocalMarketWatch.Name = _RecordHelper.getField(1, 2)
                        lngMarketWatchId = _RecordHelper.getField(1, 0)
                        Exit For
                    End If
                Next

                If lblnFound = False Then
                    Dim lobjLocalMarketWatch As New MarketWatch()
                    lobjLocalMarketWatch.Id = _RecordHelper.getField(1, 0)
                    lobjLocalMarketWatch.Name = _RecordHelper.getField(1, 2)
                    lobjLocalMarketWatch.Type = 1
                    gobjMarketWatchColl.Add(lobjLocalMarketWatch)
                    lngMarketWatchId = _RecordHelper.getField(1, 0)
                    gintNumberOfMarketWatch += 1
                End If


                ' Open forms that list market watches refill their combos; any failure here is
                ' ignored so it cannot stop the import.
                Try
                    Dim FormMasters As frmMasters
                    FormMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
                    Dim FormMas As frmMultipleMW
                    FormMas = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))

                    If Not FormMasters Is Nothing Then
                        FormMasters.FillMarketWatchCombo()
                    End If
                    If Not FormMas Is Nothing Then
                        FormMas.FillMarketWatchCombo()
                    End If

                    FormMas = Nothing
                    FormMasters = Nothing

                Catch ex As Exception
                End Try


                MarketWatchUpdated(lngMarketWatchId)


                Try

                    If xmlDoc Is Nothing Then
                        xmlDoc = New XmlDocument()
                        xmlDoc.XmlResolver = Nothing
                        xmlDoc.Load(strFileName)

                    End If

                    ' Token parameters start with rowcount and MultiSelect=Y, then each token's
                    ' children numbered by position like the fields; two tokens give rowcount 2
                    ' and names suffixed 0 and 1.
                    Dim xmlNodeList As XmlNodeList = xmlDoc.SelectNodes("/MarketWatch/MarketWatchTokens/MarketWatchToken")
                    Dim counter1 As Integer = 0
                    Dim innerNode As XmlNode
                    arrlstMarketWatchTokenParamNames.Add("rowcount")
                    arrlstMarketWatchTokenParamValue.Add(xmlNodeList.Count.ToString)

                    arrlstMarketWatchTokenParamNames.Add("MultiSelect")
                    arrlstMarketWatchTokenParamValue.Add("Y")

                    For Each innerNode In xmlNodeList
                        For i As Integer = 0 To innerNode.ChildNodes.Count - 1
                            arrlstMarketWatchTokenParamNames.Add(innerNode.ChildNodes.Item(i).Name & counter1.ToString())
                            ' The link to the market watch is set to the id the server just
                            ' assigned, not the id stored in the file.
                            If innerNode.ChildNodes.Item(i).Name.Contains("MWTMWID") Then

                                arrlstMarketWatchTokenParamValue.Add(lngMarketWatchId.ToString())
                            Else
                                arrlstMarketWatchTokenParamValue.Add(innerNode.ChildNodes.Item(i).InnerText)
                            End If

                            Console.Write(innerNode.ChildNodes.Item(i).Name & counter1.ToString() & ":" & innerNode.ChildNodes.Item(i).InnerText)
                            Console.Write(vbCrLf)
                        Next
                        counter1 += 1
                    Next

                Catch ex As Exception
                    Logger.WriteLog("Error in Generating Token Collection : " & ex.Message)
                End Try

                arrlstMarketWatchTokenParamNames.Add("")
                arrlstMarketWatchTokenParamValue.Add("")
                arrlstMarketWatchTokenParamNames.Add("")
                arrlstMarketWatchTokenParamValue.Add("")

                'Server call for Saving
                Dim rowParams1 As String()
                Dim rowValues1 As String()
                rowParams1 = DirectCast(arrlstMarketWatchTokenParamNames.ToArray(GetType(String)), String())
                rowValues1 = DirectCast(arrlstMarketWatchTokenParamValue.ToArray(GetType(String)), String())

                strinputvalue = GetDataFromServer("/AddArbitrageMarketWatchTokens", rowParams1, rowValues1, False, Nothing, False, "")

                _RecordHelper = New RecordHelper(strinputvalue)

                ' On success a new list form opens the imported market watch by id and by the name
                ' actually sent, which includes any rename suffix, and this form closes. Either
                ' way the loop ends after the tokens call.
                If _RecordHelper.getField(0, 0) = 0 Then
                    Dim frmList As New frmListMarketWatch
                    frmList.OpenMarketWatch(lngMarketWatchId, CStr(arrlstListParamValue(arrlstParamNames.IndexOf("MWName"))), False)
                    frmList = Nothing
                    Me.Close()
                Else
                    MyMessage.Show(_RecordHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.INFORMATION)
                End If

                Exit While
            Else

                ' Only this server message offers a retry; any other failure is shown and ends the
                ' import.
                If _RecordHelper.getField(0, 1).Contains("MarketWatch already exists") Then
                    If MyMessage.Show("This MarketWatch Name Is already exist Do you want rename it???", gstrMyTitle, Text, CustomDialogButtons.YESNO, CustomDialogIcons.QUESTION) = CustomDialogResults.Yes Then
                        Dim rand As New Random()
                        ' Random.Next(999) returns 0 to 998, so the retried name becomes something
                        ' like Alpha_417; if that name also exists, the user is asked again.
                        pstrNewName = CStr(rand.Next(999))
                    Else
                        Exit While
                    End If
                Else
                    MyMessage.Show(_RecordHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.INFORMATION)
                    Exit While
                End If
            End If
        End While
    End Sub


    ''' <summary>
    ''' Copies the formula with the given id for the current user. It lists the formula by id, then
    ''' adds a new formula with that name, URL-encoded text and leg count under the user's login id.
    ''' It then lists by name and login id and returns the ID read back. Any failed step or
    ''' exception falls through to the end of the function, which returns 0, the default Integer.
    ''' </summary>
    Private Function GetFormulaIdForUser(ByVal pstrFormulaID As String) As Integer
        ' Both arrays have five slots, indices 0 to 4; only slot 0 is filled for the lookup by id.
        Dim parrValue(4) As String
        Dim parrName(4) As String
        Dim pstrValue As String = ""
        Try
            parrName(0) = Constants.Formula.f_Id
            parrValue(0) = pstrFormulaID

            Dim lstrinputvalue As String = GetDataFromServer(UserConstants.URL_LIST_Formula, parrName, parrValue, False, Nothing, False, "")
            pstrValue = lstrinputvalue
            Dim pobjRecordHelper As New RecordHelper(lstrinputvalue)
            If Convert.ToInt16(pobjRecordHelper.getField(0, 0)) = 0 Then

                ' ReDim without Preserve discards the lookup parameters and gives seven empty
                ' slots; SaveParameters positions 0 to 3 are filled and the rest stay Nothing.
                ReDim parrValue(6)
                ReDim parrName(6)
                parrName(SaveParameters.BackOfficeId) = UserConstants.PARAMUSERBACKOFFICEID
                parrValue(SaveParameters.BackOfficeId) = gobjUtilityLoginDetails.UserLoginId
                parrName(SaveParameters.FormulaName) = Constants.Formula.f_Name
                parrValue(SaveParameters.FormulaName) = pobjRecordHelper.getFieldByName(5, "Name", 1)
                parrName(SaveParameters.Formula) = Constants.Formula.f_FormuLa
                ' Only the formula text is URL-encoded; the name and leg count are sent as read.
                parrValue(SaveParameters.Formula) = Web.HttpUtility.UrlEncode(pobjRecordHelper.getFieldByName(5, "Formula", 1))
                parrName(SaveParameters.NoOfLegs) = Constants.Formula.f_NoofleGs
                parrValue(SaveParameters.NoOfLegs) = pobjRecordHelper.getFieldByName(5, "No of Legs", 1)


                lstrinputvalue = GetDataFromServer(UserConstants.URL_ADD_Formula, parrName, parrValue, False, Nothing, False, "")
                pobjRecordHelper = New RecordHelper(lstrinputvalue)

                If Convert.ToInt16(pobjRecordHelper.getField(0, 0)) = 0 Then

                    ReDim parrValue(4)
                    ReDim parrName(4)

                    ' The add reply is dropped; the name is read again from the first lookup's
                    ' reply kept in pstrValue.
                    pobjRecordHelper = New RecordHelper(pstrValue)

                    ' Name goes in slot 0 and the login id in slot 1, so the lookup filters by
                    ' that name and the user's login id.
                    parrName(1) = UserConstants.PARAMUSERBACKOFFICEID
                    parrValue(1) = gobjUtilityLoginDetails.UserLoginId
                    parrName(0) = Constants.Formula.f_Name
                    parrValue(0) = pobjRecordHelper.getFieldByName(5, "Name", 1)

                    lstrinputvalue = GetDataFromServer(UserConstants.URL_LIST_Formula, parrName, parrValue, False, Nothing, False, "")
                    pobjRecordHelper = New RecordHelper(lstrinputvalue)
                    If pobjRecordHelper.getField(0, 0) = 0 Then

                        Return CInt(pobjRecordHelper.getFieldByName(5, "ID", 1))

                    End If

                End If

            End If


        Catch ex As Exception
            WriteLog("Error in GetFormulaCollection . " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Exactly one selector panel is visible: the strike-price panel when that option is checked,
    ''' the expiry-date panel otherwise.
    ''' </summary>
    Private Sub cboBasedOnStrikePrice_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radBasedOnStrikePrice.CheckedChanged
        If radBasedOnStrikePrice.Checked = True Then
            pnlExpiryDateSelector.Visible = False
            pnlStrikePriceSelector.Visible = True
        Else
            pnlExpiryDateSelector.Visible = True
            pnlStrikePriceSelector.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the market list for the chosen exchange, then removes the equity and commodities
    ''' markets, and selects the first market if any remain.
    ''' </summary>
    Private Sub cboOExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboOExchange.SelectedIndexChanged
        mintExchangeId = gobjUtilityEMS.GetExchangeId(cboOExchange.Text)
        gobjUtilityEMS.OnExchangesChanged(cboOExchange, cboOMarket, Nothing, False, Nothing, False)
        cboOMarket.Items.Remove(General.MKT_EQUITY)
        cboOMarket.Items.Remove(General.MKT_COMMODITIES)
        If (cboOMarket.Items.Count > 0) Then cboOMarket.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds an option chain for the chosen symbol either by expiry, with strike passed as 0, or
    ''' by strike, with expiry passed empty and the strike converted through GetActualStrikePrice
    ''' for the current market. The chain opens as a temporary market watch and this form closes.
    ''' Each missing input shows a message and puts focus on that combo.
    ''' </summary>
    Private Sub btnOpenOptionChainMW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenOptionChainMW.Click

        Dim lstrSelectedSymbol As String = cboOSymbol.Text
        Dim lstrSelectedExpiry As String = cboOExpiry.Text
        Dim lstrSelectedStrikePrice As String = cboOStrikePrice.Text


        If Not String.IsNullOrWhiteSpace(lstrSelectedSymbol) Then

            If radBasedOnExpiryDate.Checked = True Then

                If Not String.IsNullOrWhiteSpace(lstrSelectedExpiry) Then

                    mobjScripColl = gobjUtilityScript.GetOptionContracts(mintExchangeId, mintMarketId, lstrSelectedSymbol, cboOExpiry.Text, 0)

                Else
                    MyMessage.Show("Please select the ExpiryDate for which your want to view the Option Chain.", "", "Mandatory Parameter Missing", CustomDialogButtons.OK, CustomDialogIcons.INFORMATION)
                    cboOExpiry.Focus()
                    Exit Sub
                End If

            Else

                If Not String.IsNullOrWhiteSpace(lstrSelectedStrikePrice) Then

                    mobjScripColl = gobjUtilityScript.GetOptionContracts(mintExchangeId, mintMarketId, lstrSelectedSymbol, "", gobjUtilityScript.GetActualStrikePrice(lstrSelectedStrikePrice, mintMarketId))

                Else
                    MyMessage.Show("Please select the StrikePrice for which your want to view the Option Chain.", "", "Mandatory Parameter Missing", CustomDialogButtons.OK, CustomDialogIcons.INFORMATION)
                    cboOStrikePrice.Focus()
                    Exit Sub
                End If

            End If

            ' A null or empty result is reported as an invalid scrip and leaves the form open.
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then

                mobjSearchEventArg = New SearchEventArgs(mobjScripColl, Nothing, "")
                ' The title ends with the strike or expiry used, so symbol ABC with strike 100
                ' gives Option Chain (ABC) 100; the fourth argument is True only for the
                ' strike-based chain.
                If radBasedOnStrikePrice.Checked Then
                    mobjTempMW = New TemporaryMW("Option Chain (" & lstrSelectedSymbol & ") " & lstrSelectedStrikePrice, mobjSearchEventArg, "OPTIONCHAIN", True, False, True)
                Else
                    mobjTempMW = New TemporaryMW("Option Chain (" & lstrSelectedSymbol & ") " & lstrSelectedExpiry, mobjSearchEventArg, "OPTIONCHAIN", False, False, True)
                End If

                Me.Close()
            Else
                MyMessage.Show("Invalid Scrip.", "", "Contract Not Found", CustomDialogButtons.OK, CustomDialogIcons.INFORMATION)
            End If

        Else
            MyMessage.Show("Please select the Symbol for which you want to view the Option Chain.", "", "Mandatory Parameter Missing", CustomDialogButtons.OK, CustomDialogIcons.INFORMATION)
            cboOSymbol.Focus()
            Exit Sub

        End If



    End Sub


End Class

''' <summary>
''' List item that pairs a market watch name, held in the item's Text, with its id kept as a string.
''' </summary>
Public Class ComboBoxItem
    Inherits System.Windows.Forms.ListViewItem

    ''' <summary>
    ''' Holds -1 until set, and stores the id as text so the constructor can keep it exactly as
    ''' given.
    ''' </summary>
    Private mstrMarketWatchId As String = "-1"

    Public Property MarketWatchName() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
        End Set
    End Property
    Public Property MarketWatchId() As Long
        Get
            ' Parsed on every read, so a non-numeric id passed to the constructor throws here
            ' rather than when the item is built.
            Return Long.Parse(mstrMarketWatchId)
        End Get
        Set(ByVal Value As Long)
            ' The Long is stored through an implicit conversion to its decimal text.
            mstrMarketWatchId = Value
        End Set
    End Property

    Public Sub New(ByVal pstrMarketWatchId As String, ByVal pstrMarketWatchName As String)
        mstrMarketWatchId = pstrMarketWatchId
        MyBase.Text = pstrMarketWatchName
    End Sub
    ''' <summary>
    ''' Returns the name, so controls that show items through ToString display it.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return MyBase.Text
    End Function

End Class
