' Loads a client's portfolio from a server servlet and lets the user act on one chosen holding.
' btnRefresh_Click checks the filters, setData fills the shared name/value parameter arrays, and
' GetDataFromServer posts them over HTTP after putting the login key and thick-client pair in the
' last two slots. The reply is split three ways: the list display, a per-row token array
' (splittoken) and the raw "~" segments (totalqty). GenerateOrder, GetSymbol and GetEditItems
' later read these by the checked row's position. Buy and Sell raise PlaceOrderEvent, Market By
' Price opens the shared market-depth form for the row's token, and combo changes turn those
' buttons on or off.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Utilities
Imports Utilities.DateFormat
Imports Utilities.FormatNumeric
Imports GUI
Imports Constants
Imports Constants.General
Imports RecordSplitter
Imports CommonDialog
Imports System.Collections.Hashtable
Imports HTTPRequestHelper


Partial Public Class frmMypf
    Inherits cmpForm

#Region "MEMBER VARIABLES"
#End Region

    ''' <summary>
    ''' Takes the first user of a search result and puts its back office id into the client control.
    ''' It then hides the search window (sender) and shows this form again, whether or not a user
    ''' came back.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
            With e.Users
                If .Count > 0 Then
                    Dim objUser As Search.SearchedUser = .Item(1)

                    ' The flag is raised only around the setter, so code that reacts to the back
                    ' office id changing can tell the value came from a search.
                    mblnFillingFromSearch = True
                    ctlBackOffice.SetTxtBackOfficeId = objUser.BackOfficeId
                    mblnFillingFromSearch = False
                End If
            End With
        End If

        If sender IsNot Nothing Then
            sender.Hide()
        End If

        Me.Visible = True
    End Sub

    Private Sub SetValueParametersFromControl()
        SetUserStockValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub

    ''' <summary>
    ''' Blanks every value slot first so no value from an earlier request is sent, then sets slot 0
    ''' to the back office id and slot 1 to the login id. Only values change; the names keep
    ''' whatever was last set.
    ''' </summary>
    Private Sub SetUserStockValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)

        For intCount As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intCount) = ""
        Next

        mstrValueParameters(0) = pstrBackOfficeId
        mstrValueParameters(1) = pstrLoginId

    End Sub


    ''' <summary>
    ''' Resets the action buttons and the add panel for a fresh load, fills the shared parameter
    ''' arrays from the filters and returns the raw server reply. It turns on the wait cursor and
    ''' leaves it on; the caller restores it.
    ''' </summary>
    Private Function setData() As String


        btnAdd.Enabled = True   'During Refresh we are enabling the ADD button
        btnModify.Enabled = True
        btnEdit.Enabled = False
        btnScriptdelete.Hide()
        btnDelete.Show()
        pnlAdd.Visible = False

        Dim gstrData As String

        ' For a single exchange the edit buttons are turned on. A Zero Holdings type then turns
        ' Modify and Delete back off, so that check must stay after this one.
        If cmbExchange.SelectedItem <> "ALL" Then
            btnEnable()
            btnModify.Enabled = True
            btnScriptdelete.Enabled = False
            btnDelete.Enabled = True
        End If

        If cmbPFType.SelectedItem = "Zero Holdings" Then
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
        Me.Cursor = Cursors.WaitCursor

        ' Combo indexes are sent 1-based, so the first exchange goes as "1". Slots 0 to 5 carry
        ' the filters. GetDataFromServer overwrites the last two slots of each array, so the
        ' arrays need more than six entries or the To date and Market would be replaced.
        mstrNameParameters(0) = "exchange" : mstrValueParameters(0) = cmbExchange.SelectedIndex + 1
        mstrNameParameters(1) = UserConstants.PARAMPORTFOLIOTYPE1 : mstrValueParameters(1) = cmbPFType.SelectedIndex + 1
        mstrNameParameters(2) = "USBackOfficeId" : mstrNameParameters(3) = UserConstants.PARAMFROMDATE1
        mstrNameParameters(4) = UserConstants.PARAMTODATE1 : mstrNameParameters(5) = "Market"
        mstrValueParameters(2) = ctlBackOffice.SubUserBackOfficeId
        mstrValueParameters(3) = frmdate.Text
        mstrValueParameters(4) = todate.Text
        mstrValueParameters(5) = cmbMarket.SelectedIndex + 1

        gstrData = GetDataFromServer(UserConstants.SERVLET_PORTFOLIO, mstrNameParameters, mstrValueParameters)

        Return gstrData


    End Function

    ''' <summary>
    ''' Swaps the first two "/"-separated parts and joins them with "-", so "1/2/3" becomes "2-1-3".
    ''' The input must have at least three parts.
    ''' </summary>
    Private Function setDate1(ByVal pstrDate As String) As String
        Dim gstrDateString() As String
        Dim strDate As String

        gstrDateString = pstrDate.Split("/")
        strDate = gstrDateString(1) & "-" & gstrDateString(0) & "-" & gstrDateString(2)
        Return strDate
    End Function

    ''' <summary>
    ''' The search starts on the first exchange, market and portfolio type, for the login's clients.
    ''' </summary>
    Private Sub frmMypf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting each index to 0 raises the combos' SelectedIndexChanged handlers, which set the
        ' starting state of the Buy, Sell and Market By Price buttons.
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        cmbExchange.SelectedIndex = 0
        cmbMarket.SelectedIndex = 0
        cmbPFType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Checks the filters in order: client code, then date range, then that F&amp;O (market index
    ''' 1) uses exchange index 1. Only then does it load and show the portfolio. Each failed check
    ''' shows a message, focuses the field and restores the cursor.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim gstrDataFromServer() As String

        Dim gstrdatafromserver1 As String


        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please Enter Client Code !!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
        ElseIf frmdate.Value > todate.Value Then
            MyMessage.Show("From date should not be greater than To date!!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            frmdate.Focus()
            Me.Cursor = Cursors.Default
        ElseIf (cmbMarket.SelectedIndex = "1") And (cmbExchange.SelectedIndex <> "1") Then

            MyMessage.Show("Please select Exchange NSE for Futures & Options.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            cmbExchange.Focus()
            Me.Cursor = Cursors.Default
        Else
            gstrdatafromserver1 = setData()

            gstrDataFromServer = gstrdatafromserver1.Split("|")

            ' The reply is "|"-separated. Field 0 equal to "1" marks an error, with its text in
            ' field 1; GetDataFromServer builds its own failures in the same shape.
            If gstrDataFromServer(0) = "1" Then
                MyMessage.Show(gstrDataFromServer(1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Me.Cursor = Cursors.Default
                Return
            End If
            Dim pstrState As String
            pstrState = gstrDataFromServer(2)

            ' For every exchange except the third, the reply carries extra "~" segments after the
            ' records. For example, "h~r1~r2~x~t1|t2" gives finalrecord "h~r1~r2" and drops "x".
            ' The last segment "t1|t2" becomes splittoken, and totalqty keeps all five segments
            ' for later row lookups.
            If (cmbExchange.SelectedIndex + 1) <> 3 Then
                Dim totalrcrd() As String
                Dim finalrecord As String

                totalrcrd = gstrdatafromserver1.Split("~")
                totalqty = gstrdatafromserver1.Split("~")

                finalrecord = ""

                ' The loop stops at Length-3 and adds no "~" after that segment, so the last two
                ' segments are left out of finalrecord.
                For i As Integer = 0 To (totalrcrd.Length - 3)

                    If (i = (totalrcrd.Length - 3)) Then
                        finalrecord = finalrecord & totalrcrd(i)
                        Exit For
                    End If

                    finalrecord = finalrecord & totalrcrd(i) & "~"

                Next

                tokenstring = totalrcrd(totalrcrd.Length - 1)
                splittoken = tokenstring.Split("|")

                gstrDataFromServer = finalrecord.Split("|")

                ' Field 2 of the record text is compared as a number. Above zero, the records go
                ' to the list through RecordHelper; otherwise the list is cleared.
                If gstrDataFromServer(2) > 0 Then
                    Dim objRecord As New RecordHelper(finalrecord)
                    ctlInheritedList.SetMessage(objRecord)

                Else
                    MyMessage.Show("No Records Found !!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    ctlInheritedList.Items.Clear()
                End If
                Me.Cursor = Cursors.Default
            Else
                ' For the third exchange the reply is shown as it is. splittoken and totalqty keep
                ' their values from the previous load.
                gstrDataFromServer = gstrdatafromserver1.Split("|")

                If gstrDataFromServer(2) > 0 Then
                    Dim objRecord As New RecordHelper(gstrdatafromserver1)
                    ctlInheritedList.SetMessage(objRecord)
                Else
                    MyMessage.Show("No Records Found !!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If

                Me.Cursor = Cursors.Default
            End If
            ctlInheritedList.Columns(0).Width = 20
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Function setDate(ByVal pstrDate As String) As String
        Dim gstrDateString() As String
        Dim strDate As String

        gstrDateString = pstrDate.Split("/")
        strDate = gstrDateString(1) & "/" & gstrDateString(0) & "/" & gstrDateString(2)
        Return strDate
    End Function

    ''' <summary>
    ''' Posts the name/value pairs to the servlet and returns the reply text. When a delegate is
    ''' given it returns "" at once, and the reply arrives later through OnHTTPResponseCompleted.
    ''' Failures come back as "1|message|0" so callers can treat them like server errors.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing) As String
        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        Else
            Dim objHTTP As HTTPRequestHelper.HTTPHelper = New HTTPRequestHelper.HTTPHelper

            objHTTP.Method = "Post"

            objHTTP.TimeOut = gintHTTPTimeOut
            If gobjUtilityConnParameters.PROXYSERVER IsNot Nothing Then
                objHTTP.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
                objHTTP.ProxyPort = gobjUtilityConnParameters.PROXYPORT
                If gobjUtilityConnParameters.PROXYUSER IsNot Nothing Then
                    objHTTP.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                    objHTTP.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
                End If
            End If
            ' The protocol is chosen only from the secure servlet list, whatever value was passed
            ' in.
            pblnSecure = IsServletInSecureList(pstrServlet)
            If pblnSecure Then
                objHTTP.Protocol = "https://"
            Else
                objHTTP.Protocol = "http://"
            End If
            objHTTP.Server = gobjUtilityConnParameters.SERVER
            objHTTP.Servlet = pstrServlet
            objHTTP.CompressData = gblnHTTPCompressed


            ' The last two slots are overwritten in place. Arrays are shared by reference, so the
            ' caller's arrays also end up holding these values. The second-to-last value becomes
            ' "" when no login key is set.
            pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
            pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue

            pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
            If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
                pstrValues(pstrValues.Length - 2) = ""
            Else
                pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
            End If

            objHTTP.setValues(pstrParameters, pstrValues)
            Try
                If pobjDelegate IsNot Nothing Then
                    AddHandler objHTTP.OnHTTPResponseCompleted, pobjDelegate
                    objHTTP.sendThread()
                    Return ""
                Else
                    Return objHTTP.send
                End If
            Catch ex As Exception
                Return "1|" & ex.Message & "|0"
            End Try
        End If
    End Function
    ''' <summary>
    ''' Removes every "/" before the lookup, so "/Portfolio/" and "Portfolio" match the same key.
    ''' Returns False for a null or empty name, a missing list or any error.
    ''' </summary>
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        Try
            If pstrServlet IsNot Nothing AndAlso pstrServlet <> "" Then
                pstrServlet = pstrServlet.Replace("/", "")
                If pstrServlet <> "" Then
                    If mobjSecureServletList IsNot Nothing Then
                        Return mobjSecureServletList.ContainsKey(pstrServlet)
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores into mobjUtilityConnParameters; GetDataFromServer reads the global
    ''' gobjUtilityConnParameters instead.
    ''' </summary>
    Public Property ConnectionParameters() As Utilities.UtilitiesHelper.UtilityConnParameters

        Get
            Return mobjUtilityConnParameters
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityConnParameters)
            mobjUtilityConnParameters = value
        End Set
    End Property

    ''' <summary>
    ''' Raises PlaceOrderEvent for the single checked row in the direction given by BuySell; any
    ''' other value raises nothing. It rejects zero or several checked rows, and the "Total" row,
    ''' with a message.
    ''' </summary>
    Private Sub GenerateOrder(ByVal BuySell As Integer)
        Dim MBPItem As ListViewItem = Nothing
        Dim strToken As String
        Dim strSegment As String
        Dim strexg As String
        strSegment = 1
        strToken = Nothing
        If ctlInheritedList.Items.Count = 0 Then
            Exit Sub
        End If

        If gfrmMarketByPrice Is Nothing Then
            gfrmMarketByPrice = New frmMarketByPrice
        End If

        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If


        If ctlInheritedList.CheckedItems.Count > 0 Then
            MBPItem = ctlInheritedList.CheckedItems.Item(0)
        End If

        gintCurrentSegment = 1

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        ElseIf MBPItem.Index < ctlInheritedList.Items.Count - 1 Then
            ' splittoken is indexed by row position. The last row has no token, so glngCMToken
            ' keeps its previous value there, and the "Total" check below stops the order.
            glngCMToken = splittoken(MBPItem.Index)
        End If
        If ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Slot 0 holds the exchange as setData sent it (SelectedIndex + 1), unless
        ' SetUserStockValues has run since.
        strexg = mstrValueParameters(0)

        ' A row's record sits five segments after its row index in totalqty, so row 0 reads
        ' segment 5. Fields 2 and 4 of that record go out with the event, and the token is sent as
        ' "token ^ exchange ^ 1".
        curtotalqty = totalqty(MBPItem.Index + 5).Split("|")
        strToken = glngCMToken.ToString + " ^ " + strexg.ToString + " ^ 1"

        If BuySell = BUY_VALUE Then
            RaiseEvent PlaceOrderEvent(BUY_VALUE, strSegment, strToken, curtotalqty(2), curtotalqty(4))
        ElseIf BuySell = SELL_VALUE Then
            RaiseEvent PlaceOrderEvent(SELL_VALUE, strSegment, strToken, curtotalqty(2), curtotalqty(4))
        Else
            Exit Sub
        End If


    End Sub

    Private Sub btnBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        GenerateOrder(BUY_VALUE)
    End Sub

    ''' <summary>
    ''' Builds a "segment||token||exchange" string for the checked row and opens the shared
    ''' market-by-price form as an MDI child with it. Needs exactly one checked row that is not the
    ''' last row of the list.
    ''' </summary>
    Public Sub ShowMarketByPrice(ByVal strTestToken() As String)

        Dim strtoken As String = ""
        Dim isriordr As Boolean = False
        Dim MBPItem As ListViewItem = Nothing
        Dim strISIN As String = ""
        If gfrmMarketByPrice Is Nothing Then
            gfrmMarketByPrice = New frmMarketByPrice
        End If
        If ctlInheritedList.Items.Count = 0 Then
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count > 0 Then
            MBPItem = ctlInheritedList.CheckedItems.Item(0)
        End If
        gintCurrentSegment = 1

        If MBPItem.Index < ctlInheritedList.Items.Count - 1 Then
            glngCMToken = splittoken(MBPItem.Index)
        Else
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' In combined mode the token string lists "segment||token||exchange" entries joined by
        ' "~". When the security has an ISIN, the same ISIN on the other of ZALVITRO and NSE is
        ' appended as a second entry.
        If gblnCombinedMBP Then
            ' gintCurrentSegment was just set to 1, so which branch runs depends on the value of
            ' MKT_EQUITY_VALUE.
            If gintCurrentSegment = MKT_EQUITY_VALUE Then
                Dim objSecurity As Utilities.SecurityBase
                objSecurity = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(gstrCMExchange), glngCMToken, Integer.Parse(MKT_EQUITY_VALUE))
                ' If no security is found, strtoken stays "" and is still passed to the form
                ' below.
                If objSecurity IsNot Nothing Then
                    strISIN = objSecurity.ISIN
                    If strISIN IsNot Nothing AndAlso strISIN.Trim().Length > 0 Then
                        strtoken = gintCurrentSegment.ToString() & "||" & glngCMToken.ToString() & "||" & _
                            gstrCMExchange
                        If gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_ZALVITRO_VALUE Then
                            objSecurity = gobjUtilityScript.GetSecurityWithISIN_No(EX_NSE_VALUE, strISIN, "")

                            If objSecurity IsNot Nothing Then
                                strtoken = strtoken & "~" & gintCurrentSegment.ToString() & "||" & _
                                    objSecurity.Token.ToString() & "||" & EX_NSE
                            End If
                        ElseIf gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_NSE_VALUE Then
                            objSecurity = gobjUtilityScript.GetSecurityWithISIN_No(EX_ZALVITRO_VALUE, strISIN, "")

                            If objSecurity IsNot Nothing Then
                                strtoken = strtoken & "~" & gintCurrentSegment.ToString() & "||" & _
                                    objSecurity.Token.ToString() & "||" & EX_ZALVITRO
                            End If
                        End If
                    Else
                        If gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_ZALVITRO_VALUE Then
                            strtoken = gintCurrentSegment.ToString & "||" & glngCMToken.ToString & "||" & gobjUtilityEMS.GetExchangeString(EX_ZALVITRO_VALUE)
                        ElseIf gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_NSE_VALUE Then
                            strtoken = gintCurrentSegment.ToString & "||" & glngCMToken.ToString & "||" & gobjUtilityEMS.GetExchangeString(EX_NSE_VALUE)
                        Else
                            ' For an exchange other than ZALVITRO or NSE, the exchange text comes
                            ' from the security's own exchange id.
                            strtoken = gintCurrentSegment.ToString & "||" & glngCMToken.ToString & "||" & _
                                gobjUtilityEMS.GetExchangeString(objSecurity.ExchangeId.ToString())
                        End If
                    End If
                End If
            Else
                strtoken = gintCurrentSegment.ToString + "||" + glngFNOToken.ToString + "||" + gstrFNOExchange
            End If
        Else
            If gintCurrentSegment = MKT_EQUITY_VALUE Then
                strtoken = gintCurrentSegment.ToString + "||" + glngCMToken.ToString + "||" + gstrCMExchange
            Else
                strtoken = gintCurrentSegment.ToString + "||" + glngFNOToken.ToString + "||" + gstrFNOExchange
            End If
        End If

        ' The token string is set before Show so the form opens with this security loaded. Focus
        ' brings the form to the front if it was already open.
        gfrmMarketByPrice.UpdateMBPUsingTokenString(strtoken, False, False, False)
        gfrmMarketByPrice.MdiParent = gfrmMDIMain
        gfrmMarketByPrice.Show()

        If isriordr Then
            gfrmMarketByPrice.UpdateMBPUsingTokenString(strtoken, False, False, False)
        End If

        gfrmMarketByPrice.Focus()

    End Sub

    Private Sub btnMbp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMbp.Click
        ShowMarketByPrice(splittoken)
    End Sub

    ''' <summary>
    ''' Buy, Sell and Market By Price are off when exchange index 2 is chosen, or when market index
    ''' 1 is paired with exchange index 1. cmbMarket_SelectedIndexChanged applies the same rule, so
    ''' the result doesn't depend on which combo changed last. Comparing indexes with strings such
    ''' as "2" relies on implicit conversion.
    ''' </summary>
    Private Sub cmbExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        If cmbExchange.SelectedIndex = "2" Then
            btnBuy.Enabled = False      'During NSE WebCM selection buy button is disabled.
            btnSell.Enabled = False     'During NSE WebCM selection sell button is disabled.
            btnMbp.Enabled = False
        Else
            btnBuy.Enabled = True
            btnSell.Enabled = True
            btnMbp.Enabled = True
        End If
        'Disabling  async that is WebCM in pf for CDS segment
        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex = "1" Then
            ' Runs after the exchange check, so it can turn the buttons back off even when that
            ' check turned them on.
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        End If

    End Sub

    Private Sub btnSell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSell.Click
        GenerateOrder(SELL_VALUE)
    End Sub

    ''' <summary>
    ''' Same rule as the exchange handler, written as one If chain.
    ''' </summary>
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        If cmbMarket.SelectedIndex = "1" And cmbExchange.SelectedIndex = "1" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        ElseIf cmbExchange.SelectedIndex = "2" Then
            btnBuy.Enabled = False
            btnSell.Enabled = False
            btnMbp.Enabled = False
        Else
            btnBuy.Enabled = True
            btnSell.Enabled = True
            btnMbp.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns field 1 of the checked row's raw record (five segments past the row index in
    ''' totalqty), or Nothing for an empty list. It reads the first checked row, so a row must be
    ''' checked before this is called.
    ''' </summary>
    Private Function GetSymbol() As String

        Dim MBPItem As ListViewItem = Nothing

        Dim strToken As String
        Dim strSegment As String
        Dim strexg As String
        strSegment = 1
        strToken = Nothing
        If ctlInheritedList.Items.Count = 0 Then
            Return Nothing

        End If

        If gfrmMarketByPrice Is Nothing Then
            gfrmMarketByPrice = New frmMarketByPrice
            gfrmMarketByPrice.MdiParent = gfrmMDIMain
        End If

        If ctlInheritedList.CheckedItems.Count > 0 Then
            MBPItem = ctlInheritedList.CheckedItems.Item(0)
        End If

        strexg = mstrValueParameters(0)

        curtotalqty = totalqty(MBPItem.Index + 5).Split("|")
        Return curtotalqty(1)

    End Function

    ''' <summary>
    ''' Returns field 0 of the checked row's raw record. It returns "" with a message when nothing
    ''' is checked, and "" for an empty list.
    ''' </summary>
    Private Function GetEditItems() As String

        Dim MBPItem As ListViewItem = Nothing
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select the Symbol which is to modify!!", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return ""
        End If

        Dim strToken As String
        Dim strSegment As String
        Dim strexg As String
        strSegment = 1
        strToken = Nothing
        If ctlInheritedList.Items.Count = 0 Then
            Return ""
        End If

        If gfrmMarketByPrice Is Nothing Then
            gfrmMarketByPrice = New frmMarketByPrice
        End If


        If ctlInheritedList.CheckedItems.Count > 0 Then
            MBPItem = ctlInheritedList.CheckedItems.Item(0)
        End If

        gintCurrentSegment = 1

        strexg = mstrValueParameters(0)
        curtotalqty = totalqty(MBPItem.Index + 5).Split("|")
        Return curtotalqty(0)

    End Function

End Class
