' Exports net-position and market-by-price sheets into an Excel workbook linked to this multi-leg
' market watch, and handles the watch's context-menu actions: bulk order upload, loading scrips
' from a text file, corporate-action web reports, alerts and the option aid. The net-position
' export fills two shared arrays, mstrNameParameters and mstrValueParameters, whose matching
' indices form name/value pairs for a "ListNetPosition" server request. The market-by-price export
' sends one socket message per security in the watch before adding its sheet. The
' corporate-information handlers share GetScriptCode, which reads the selected leg key as
' id^exchange^market.
Imports System.Web
Imports System.Data.SqlClient
Imports GUI.SymbolTextBox
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports SearchControl
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports RecordSplitter
Imports GUI
Imports MyMessageBox = GUI.cmpMessageBox
Imports Utilities.Deliminators
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports System.IO
Imports System.Data
Imports MultiLegMW.MarketWatchCellTemplates
Imports MultiLegMW.MultiLegMW

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm

#Region "TIshRTIC msg"


    ''' <summary>
    ''' Adds or reuses a "NetPosition" sheet, then always requests the net position from the server;
    ''' the parameter setup and request run even when no workbook is passed. Any failure is only
    ''' logged.
    ''' </summary>
    Public Sub SetNetPositionInExcelSheet(ByRef oWB As Object)
        Dim objWs As Object = Nothing
        Try
            If oWB IsNot Nothing Then

                ' With four or fewer sheets a new sheet is appended at the end, so a four-sheet
                ' workbook gets a fifth sheet named NetPosition. With five or more, the sheet
                ' named "Sheet5" is selected and renamed instead.
                If (oWB.Sheets.Count <= 4) Then
                    objWs = oWB.Sheets.Add(After:=oWB.Sheets(oWB.Sheets.Count))
                    objWs.Name = "NetPosition"
                    ' Sheets.Add makes the new sheet active, so the market watch sheet is selected
                    ' again to keep it in front.
                    oWB.Sheets("Market Watch - " & mstrMarketWatchName).Select()

                Else
                    oWB.Sheets("Sheet5").Select()
                    objWs = oWB.ActiveSheet()
                    objWs.name = "NetPosition"
                    oWB.Sheets("Market Watch - " & mstrMarketWatchName).Select()
                End If

            End If

            ' Both arrays must be filled before the request, because the server call reads them as
            ' pairs by index.
            SetNameParameters()
            SetValueParameters()

            Dim resp As String = (GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, False, ""))
            ConvertNetPositionServeletResponseToSocketResponse(resp)

        Catch ex As Exception
            Logger.WriteLog("Error In Export OrderBook In Excel : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills name slots 0 to 15; slot 11 is set out of order but still pairs with value slot 11.
    ''' The shared array needs at least 16 elements or these assignments throw.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = Constants.SearchConstants.PARAMMARKET
        mstrNameParameters(2) = Constants.SearchConstants.PARAMSEGMENT
        mstrNameParameters(11) = Constants.SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = Constants.SearchConstants.PARAMSYMBOL
        mstrNameParameters(4) = Constants.SearchConstants.PARAMSERIES
        mstrNameParameters(5) = Constants.SearchConstants.PARAMINTRADAY
        mstrNameParameters(6) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(7) = Constants.SearchConstants.PARAMOPTIONTYPE
        ' Slot 8's name comes from UserBean, and its value is the logged-in user's id.
        mstrNameParameters(8) = Constants.UserBean.f_BackOfficeId
        mstrNameParameters(9) = Constants.SearchConstants.PARAMGROUP
        mstrNameParameters(10) = Constants.SearchConstants.PARAMAGGREGATE
        mstrNameParameters(12) = "broughtforward"
        mstrNameParameters(13) = "carryforward"
        mstrNameParameters(14) = "daysposition"
        mstrNameParameters(15) = Constants.SearchConstants.PARAMUSERID


    End Sub
    ''' <summary>
    ''' Sets the values paired with SetNameParameters: "0" for exchange, market, segment and
    ''' aggregate; empty token, symbol, series, intraday, instrument and option type; group "Y";
    ''' broughtforward "N"; carryforward and daysposition "Y"; and an empty user id in slot 15.
    ''' </summary>
    Private Sub SetValueParameters()
        mstrValueParameters(0) = "0"
        mstrValueParameters(1) = "0"
        mstrValueParameters(2) = "0"
        mstrValueParameters(11) = ""
        mstrValueParameters(3) = ""
        mstrValueParameters(4) = ""
        mstrValueParameters(5) = ""
        mstrValueParameters(6) = ""
        mstrValueParameters(7) = ""
        mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
        mstrValueParameters(9) = "Y"
        mstrValueParameters(10) = "0"
        mstrValueParameters(12) = "N"
        mstrValueParameters(13) = "Y"
        mstrValueParameters(14) = "Y"

        mstrValueParameters(15) = ""
    End Sub
    ''' <summary>
    ''' Adds the "MktByPrice" sheet only when the workbook has five or fewer sheets. Otherwise
    ''' nothing is registered or added, and failures are only logged.
    ''' </summary>
    Public Sub SetMarketByPriceInExcelSheet(ByRef oWB As Object)
        Dim objWs As Object = Nothing
        Try
            If oWB IsNot Nothing Then

                If (oWB.Sheets.Count <= 5) Then
                    ' The market-by-price messages are sent before the sheet is created.
                    RegisterMBPScript()
                    objWs = oWB.Sheets.Add(After:=oWB.Sheets(oWB.Sheets.Count))
                    objWs.Name = "MktByPrice"
                    oWB.Sheets("Market Watch - " & mstrMarketWatchName).Select()

                End If
            End If


        Catch ex As Exception
            Logger.WriteLog("Error In Export MktByPrice In Excel : " & ex.Message)
        End Try
    End Sub
    'Unable to receive market by price data in market watch loaded from database 

    Private Sub RegisterMBPScript()

        ' GetKeys(-1, -1) returns the watch's keys joined by "~". A null result is turned into an
        ' empty string, so no messages are sent.
        mstrSecurities = ctlMarketWatchControl.GetKeys(-1, -1)
        If mstrSecurities Is Nothing Then mstrSecurities = ""

        If (Not mstrSecurities = "") Then
            ' Each key is converted to the MBP key format, wrapped in a message marked as called
            ' from Excel, and sent on its own, so "k1~k2" produces two socket messages.
            Dim arsections() As String = mstrSecurities.Split("~"c)
            Dim strMessage As String = ""
            For iIndex As Integer = 0 To arsections.Length - 1
                strMessage = ""
                strMessage = GetMBPFormatKeyFrom_TEM_Key(arsections(iIndex))
                strMessage = GetMBPMessageString(MBPMessageCalledFrom.Excel, True, strMessage)
                SendMessagesOverSocket(strMessage)
            Next
        End If
    End Sub

#End Region


#Region "Menu Click / Item Click / Other Click Events Methods"

    Private Sub mntAddBulkOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddBulkOrder.Click
        ' Opens the bulk order upload with no preselected data.
        gfrmMDIMain.OpenUploadBulkOrders(Nothing)
    End Sub

    ''' <summary>
    ''' Reads a comma-separated scrip file line by line and collects the resolved scrips. Only after
    ''' the whole file is read are they added to the watch. Blank lines are skipped. Any line that
    ''' resolves to no scrip, including a line whose field count is not 8, 3 or 1, shows a message
    ''' and abandons the whole load, so nothing is added.
    ''' </summary>
    Private Sub mntAddScripsFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddScripsFromFile.Click

        Dim objScripCollection As New ScriptCollection
        Dim objSR As StreamReader = Nothing
        Dim objScript As Utilities.IScript
        opfOpenScripFile.Multiselect = False
        ' Preselects this file name in the open dialog.
        opfOpenScripFile.FileName = "ScripsFile.txt"
        If opfOpenScripFile.ShowDialog() = Windows.Forms.DialogResult.OK Then


            Try


                objSR = New StreamReader(opfOpenScripFile.FileName)
                Dim strData As String
                Dim lngExchangeId As Integer
                Dim lngMarketId As Integer
                Dim lngExpiry As Long
                Dim strStrikePrice As String




                ' Peek returns -1 at the end of the stream, which ends the loop.
                Do While objSR.Peek <> -1

                    objScript = Nothing
                    strData = objSR.ReadLine()

                    If strData IsNot Nothing AndAlso strData.Trim.Length > 0 Then

                        Dim objScriptToSplit As String() = strData.Split(","c)
                        If objScriptToSplit IsNot Nothing Then

                            If objScriptToSplit.Length = 8 Then


                                'strExchange,strMarket,strSymbolOrToken,strSeries,strIntrument,strExpiery,strStrikePrice,strOptionType
                                lngExchangeId = gobjUtilityEMS.GetExchangeId(objScriptToSplit(0))
                                ' An unknown exchange leaves objScript as Nothing, which aborts
                                ' the load below.
                                If lngExchangeId > 0 Then
                                    lngMarketId = gobjUtilityEMS.GetMarketId(objScriptToSplit(1))
                                    lngExpiry = gobjUtilityScript.GetLongExpiryDateForScript(lngExchangeId, objScriptToSplit(5), CStr(lngMarketId))
                                    strStrikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(objScriptToSplit(6), lngMarketId)
                                    ' An empty strike price is sent to GetScript as "-1".
                                    If strStrikePrice.Trim.Length = 0 Then strStrikePrice = "-1"
                                    ' ZALVITRO equity lines with an empty series are looked up by the
                                    ' ZALVITRO scrip code in field 2 instead of by symbol.
                                    If lngExchangeId = EX_ZALVITRO_VALUE AndAlso lngMarketId = MKT_EQUITY_VALUE AndAlso objScriptToSplit(3).Trim.Length = 0 Then

                                        objScript = gobjBusinessLogic.ScriptDetails.GetSecurityWithZalvitroScripCode(objScriptToSplit(2))
                                    Else
                                        objScript = gobjBusinessLogic.ScriptDetails.GetScript(lngExchangeId, lngMarketId, objScriptToSplit(2), objScriptToSplit(4), lngExpiry.ToString(), strStrikePrice, objScriptToSplit(7), objScriptToSplit(3))
                                    End If
                                End If
                            ElseIf objScriptToSplit.Length = 3 Then
                                'strexchange,strmarket,strtoken
                                lngExchangeId = gobjUtilityEMS.GetExchangeId(objScriptToSplit(0))
                                lngMarketId = gobjUtilityEMS.GetMarketId(objScriptToSplit(1))
                                ' A non-numeric token makes CLng throw. The catch logs it, tells
                                ' the user and skips adding the scrips read before that line.
                                objScript = gobjBusinessLogic.ScriptDetails.GetScriptByToken(lngExchangeId, CLng(objScriptToSplit(2)), lngMarketId, False)

                            ElseIf objScriptToSplit.Length = 1 Then
                                'strZALVITROSecurity 
                                objScript = gobjBusinessLogic.ScriptDetails.GetSecurityWithZalvitroScripCode(objScriptToSplit(0))


                            End If

                            ' Exit Sub inside the Try still runs the Finally block, so the reader
                            ' is closed and the scrips collected so far are discarded.
                            If objScript Is Nothing = False Then


                                objScripCollection.Add(objScript)
                            Else

                                MyMessage.Show("Unable to add scrip.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                                Exit Sub
                            End If
                        End If
                    End If

                Loop

            Catch ex As Exception
                Logger.WriteLog("Error in mntAddScripsFromFile_Click" & ex.Message)
                MyMessage.Show("Unable to add scrip.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            Finally

                If Not objSR Is Nothing Then
                    objSR.Close()
                    objSR = Nothing
                End If

            End Try
            ' Exceptions while adding the scrips or refreshing colours are logged and shown to the user.
            Try
                ' Colours are refreshed after the new rows are added. The collection is then
                ' cleared and released.
                AddSearchedScrips(Nothing, objScripCollection, False)
                RefreshColorSettings()

                objScripCollection.Clear()
                objScripCollection = Nothing

            Catch ex As Exception
                Logger.WriteLog("Error in mntAddScripsFromFile_Click" & ex.Message)
                MyMessage.Show("Unable to add scrip.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End Try

        End If


    End Sub
    ''' <summary>
    ''' Returns the identifier used for corporate-action links of the selected leg, or an empty
    ''' string. pintExchangeId is an output parameter. Any exception, such as a key with fewer than
    ''' three "^" parts or a lookup returning Nothing, also yields an empty string.
    ''' </summary>
    Private Function GetScriptCode(ByRef pintExchangeId As Integer) As String
        Try

            Dim strSymbol As String
            Dim objInstrument As SecurityBase
            Dim objCurrenctContract As SLBContract

            ' A row must exist at mintSelectedRow, but the key itself comes from the helper's
            ' currently selected leg.
            If ctlMarketWatchControl.GetRowInfo(mintSelectedRow) IsNot Nothing Then

                strSymbol = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()

                If strSymbol Is Nothing = False Then

                    Dim arrKey As String() = strSymbol.Split("^"c)
                    ' The exchange id is assigned before the branches, so callers receive it even
                    ' when an empty string is returned. For a key "id^exchange^market", arrKey(0)
                    ' is the id, arrKey(1) the exchange and arrKey(2) the market.
                    pintExchangeId = CInt(arrKey(1))
                    ' ZALVITRO non-SLB returns the security token, ZALVITRO SLB returns the contract token,
                    ' NSE returns the symbol, and any other exchange returns an empty string.
                    If arrKey(1) = EX_ZALVITRO_VALUE Then
                        If arrKey(2) <> MKT_SLB_VALUE Then

                            objInstrument = gobjUtilityScript.GetScript(CInt(arrKey(1)), CLng(arrKey(0)), CInt(arrKey(2)))

                            Return CStr(objInstrument.Token)
                        Else

                            ' In the SLB market the lookup returns a contract, so it is held as an
                            ' SLBContract rather than a SecurityBase.
                            objCurrenctContract = gobjUtilityScript.GetScript(CInt(arrKey(1)), CLng(arrKey(0)), CInt(arrKey(2)))
                            Return CStr(objCurrenctContract.Token)
                        End If
                    ElseIf arrKey(1) = EX_NSE_VALUE Then
                        Dim objUnderLineSecurity As SecurityBase = gobjUtilityScript.GetScript(CInt(arrKey(1)), CLng(arrKey(0)), CInt(arrKey(2)))
                        Return objUnderLineSecurity.Symbol
                    Else
                        Return String.Empty
                    End If
                Else
                    Return String.Empty
                End If
            End If
            Return String.Empty

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Gets the script code for the selected leg, silently does nothing when it is empty, and
    ''' otherwise opens the "Announcements" corporate-action link for that exchange and code.
    ''' </summary>
    Private Sub mntAnnouncements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAnnouncements.Click

        Dim intExchangeId As Integer
        Dim strScript As String = GetScriptCode(intExchangeId)
        If String.IsNullOrEmpty(strScript) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Announcements", intExchangeId, strScript, ""), "")

    End Sub

    ''' <summary>
    ''' Same pattern as the announcements handler, with the board meetings label passed as written.
    ''' </summary>
    Private Sub mntBoardMeetings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBoardMeetings.Click
        Dim intExchangeId As Integer
        Dim strScript As String = GetScriptCode(intExchangeId)
        If String.IsNullOrEmpty(strScript) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Board Meetigs", intExchangeId, strScript, ""), "")

    End Sub

    ''' <summary>
    ''' Same pattern, opening the shareholding pattern link.
    ''' </summary>
    Private Sub mntShareholdingpattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntShareholdingpattern.Click
        Dim intExchangeId As Integer
        Dim strScript As String = GetScriptCode(intExchangeId)
        If String.IsNullOrEmpty(strScript) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Shareholding Pattern", intExchangeId, strScript, ""), "")

    End Sub

    ''' <summary>
    ''' Same pattern, opening the financial results link.
    ''' </summary>
    Private Sub mntFinancialResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntFinancialResults.Click
        Dim intExchangeId As Integer
        Dim strScript As String = GetScriptCode(intExchangeId)
        If String.IsNullOrEmpty(strScript) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Financial Results", intExchangeId, strScript, ""), "")
    End Sub

    ''' <summary>
    ''' Same pattern, opening the company address link.
    ''' </summary>
    Private Sub mntCompanyAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCompanyAddress.Click
        Dim intExchangeId As Integer
        Dim strScript As String = GetScriptCode(intExchangeId)
        If String.IsNullOrEmpty(strScript) Then Exit Sub
        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Company Address", intExchangeId, strScript, ""), "")
    End Sub

    ''' <summary>
    ''' Unlike the other report handlers, this reads the leg key directly, without the selected-row
    ''' check or GetScriptCode. A null key does nothing, and a lookup returning Nothing opens
    ''' nothing and shows no message.
    ''' </summary>
    Private Sub mntTechnicalReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntTechnicalReports.Click
        Dim objInstrument As Utilities.SecurityBase

        Dim strSymbol As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()

        If strSymbol Is Nothing = False Then

            Dim arrKey As String() = strSymbol.Split("^"c)
            ' Technical reports are only opened for ZALVITRO non-SLB instruments. The full leg key is
            ' passed along with the symbol.
            If arrKey(1) = EX_ZALVITRO_VALUE Then
                If arrKey(2) <> MKT_SLB_VALUE Then
                    objInstrument = gobjUtilityScript.GetScript(CInt(arrKey(1)), CLng(arrKey(0)), CInt(arrKey(2)))
                    If objInstrument Is Nothing = False Then
                        OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Technical Report", CInt(arrKey(1)), objInstrument.Symbol, strSymbol), objInstrument.Symbol)
                    End If
                Else
                    MessageBox_Show(Me, "No Data Found", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "No Data Found", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a new alert form in add mode for the current market watch key, after converting that
    ''' key to the alert key format. The form is owned by this window only when gblnMDIChild is set.
    ''' </summary>
    Private Sub mntAddAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddAlert.Click
        Dim frmchild As frmUserAlerts
        Dim strKey As String
        Dim strAlertKey As String


        strKey = ctlMarketWatchControl.GetCurrentKey()
        strAlertKey = gobjUserAlertController.ConvertMWKeyTo_AlertKey(strKey)
        frmchild = New frmUserAlerts
        frmchild.UserAlertId = ADD_MODE
        frmchild.Key = strAlertKey

        If gblnMDIChild = True Then
            frmchild.Owner = Me
        End If

        frmchild.Show()
    End Sub

    ''' <summary>
    ''' Works only when the MARKET value is above the equity market value. The contract is looked up
    ''' from the global FNO exchange, glngFNOToken and the current segment, not from the selected
    ''' row. It must carry an option type other than "" or "XX".
    ''' </summary>
    Private Sub mntOpenOptionAid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenOptionAid.Click
        If GetValue("MARKET") > MKT_EQUITY_VALUE Then
            Dim objContract As Utilities.ContractBase
            objContract = Nothing

            objContract = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(gstrFNOExchange), glngFNOToken, gintCurrentSegment)
            If objContract Is Nothing = False AndAlso objContract.OptionType <> "" AndAlso objContract.OptionType <> "XX" Then

                ' A single shared option aid form is kept. It is created and shown once, and later
                ' calls only bring it to the front without passing the new contract.
                If gfrmOptionAid Is Nothing Then
                    gfrmOptionAid = New frmOptionAid()
                    If gblnMDIChild = True Then
                        gfrmOptionAid.Owner = Me
                        gfrmOptionAid.IS_OpenInTab = False
                    End If

                    gfrmOptionAid.Show()
                    ' The contract is passed after Show, as an id^exchange^market key together
                    ' with the contract object.
                    gfrmOptionAid.setExchangeMarket(objContract.Id & "^" & objContract.ExchangeId & "^" & objContract.MarketId, objContract)
                Else
                    gfrmOptionAid.BringToFront()
                End If
            Else

                MyMessage.Show("Please select an Option Contract.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Else
            MyMessage.Show("Option Aid Only Works For Option Derivative Contracts.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

#End Region
End Class
