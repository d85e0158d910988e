' Lets the user pick an exchange, an equity symbol and a corporate-action topic, then opens a web
' page about that company for the choice. The Load handler fills both drop-downs, and choosing an
' exchange reloads the symbol choices for it. The button handler checks each input, looks up the
' security, picks the scrip code that the exchange's pages expect and builds a key from the
' security's ids. The shared GetCorporateActionLink turns action, exchange, code and key into an
' address, which OpenWebReport then shows.
Imports GUI
Imports Utilities
Imports CommonDialog
Imports Constants.General


Public Class frmCorporateInfo

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent creates the controls, so it has to run before ShowInTaskbar is set or
    ''' any control is used.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        'Always let the Parent form handle this
        Me.ShowInTaskbar = False
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Setting cboExchange.SelectedIndex here raises SelectedIndexChanged, so the symbol list for
    ''' the first exchange is loaded before the form appears. The action texts must match the
    ''' literals that GetCorporateActionLink compares, character for character, or no link is built.
    ''' </summary>
    Private Sub frmCorporateInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboExchange.Items.Add(Constants.General.EX_ZALVITRO)
        cboExchange.Items.Add(Constants.General.EX_NSE)
        cboExchange.SelectedIndex = 0

        ' The blank first entry is the initial selection, so the user has to pick an action before
        ' the check in btnOpenLinks_Click passes.
        cboCorporateAction.Items.Add("")
        cboCorporateAction.Items.Add("Announcements")
        cboCorporateAction.Items.Add("Board Meetigs")
        cboCorporateAction.Items.Add("Shareholding Pattern")
        cboCorporateAction.Items.Add("Financial Results")
        cboCorporateAction.Items.Add("Company Address")
        cboCorporateAction.Items.Add("Technical Report")
        cboCorporateAction.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure: exchange, then symbol text, then
    ''' action, then whether the symbol resolves to an equity security.
    ''' </summary>
    Private Sub btnOpenLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLinks.Click
        Dim lngExchangeId As Integer
        Dim strCorporateActionLink As String = Nothing
        Dim strScripCode As String = Nothing
        Dim strSymbol As String = Nothing
        lngExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        Dim objScrip As SecurityBase

        ' For an Integer, comparing with Nothing means comparing with 0, so an exchange id of 0 is
        ' treated as no selection.
        If lngExchangeId = Nothing Then
            MyMessage.Show("Please Select a Exchange ", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        If ctlSymbols.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Select a Symbol", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        If cboCorporateAction.Text.Trim.Length = 0 Then
            MyMessage.Show("Please select a Corporate Action ", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        ' Looks up the typed symbol in the equity market with series "EQ". Free text that matches
        ' no security gives Nothing.
        objScrip = gobjUtilityScript.GetScript(lngExchangeId, CInt(Constants.General.MKT_EQUITY_VALUE), ctlSymbols.Text, "EQ")
        If objScrip Is Nothing Then
            MyMessage.Show("Please Select a valid Symbol", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        strSymbol = ctlSymbols.Text

        ' ZALVITRO pages are addressed by the numeric token and NSE pages by the symbol. Any other
        ' exchange leaves strScripCode Nothing, and the link comes back empty.
        If lngExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
            strScripCode = CStr(objScrip.Token)
        ElseIf lngExchangeId = Constants.General.EX_NSE_VALUE Then
            strScripCode = strSymbol
        End If
        ' The key joins Id, ExchangeId and MarketId with "^". Only the Technical Report branch
        ' reads it, by splitting it back into those three parts. For example, Id 42 with exchange
        ' e and market m gives "42^e^m".
        Dim strKey As String = objScrip.Id & "^" & objScrip.ExchangeId & "^" & objScrip.MarketId
        strCorporateActionLink = GetCorporateActionLink(cboCorporateAction.Text, lngExchangeId, strScripCode, strKey)
        ' The window title is the symbol and the action joined by a dash, such as "ABC-Financial
        ' Results". An empty link is still passed on.
        OpenWebReport(strCorporateActionLink, strSymbol & "-" & cboCorporateAction.Text)
        Me.Focus()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Clears the symbol first, so a symbol chosen for the previous exchange is not kept
        ' alongside the new exchange's list.
        ctlSymbols.Text = ""
        ctlSymbols.Choices = gobjUtilityScript.GetScriptSymbols(gobjUtilityEMS.GetExchangeId(cboExchange), Constants.General.MKT_EQUITY_VALUE)

    End Sub
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Shared, so it can be called without an instance of the form. Each action maps to one
    ''' ZALVITRO page addressed by the scrip code, and to one page for any other exchange addressed
    ''' by the symbol. A null, empty or blank code, or an action text not listed here, returns "".
    ''' </summary>
    Public Shared Function GetCorporateActionLink(ByVal pstrAction As String, ByVal pintExchangeId As Integer, _
                                                   ByVal pstrScripCodeOrSymbol As String, Optional ByVal pstrKey As String = "") As String
        Dim strCorporateLink As String = ""
        If pstrScripCodeOrSymbol IsNot Nothing AndAlso pstrScripCodeOrSymbol.Trim.Length > 0 Then
            If pstrAction = "Announcements" Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strCorporateLink = "http://www.bseindia.com/corporates/ann.html?scrip=" & pstrScripCodeOrSymbol
                Else
                    strCorporateLink = "https://www.nseindia.com/companies-listing/corporate-filings-announcements?symbol=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Board Meetigs" Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strCorporateLink = "http://www.bseindia.com/corporates/ScripWiseCorpAction.aspx?scrip_cd=" & pstrScripCodeOrSymbol
                Else
                    strCorporateLink = "https://www.nseindia.com/companies-listing/corporate-filings-board-meetings?symbol=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Shareholding Pattern" Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strCorporateLink = "http://www.bseindia.com/corporates/Sharehold_Searchnew.aspx?flag=7&expandable=6&scripcode=" & pstrScripCodeOrSymbol
                Else
                    strCorporateLink = "https://www.nseindia.com/companies-listing/corporate-filings-shareholding-pattern?symbol=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Financial Results" Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strCorporateLink = "http://www.bseindia.com/stock-share-price/stockreach_financials.aspx?scripcode=" & pstrScripCodeOrSymbol
                Else
                    strCorporateLink = "https://www.nseindia.com/companies-listing/corporate-filings-financial-results?symbol=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Company Address" Then
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    strCorporateLink = "http://www.bseindia.com/stock-share-price/stockreach_corpinfo.aspx?scripcode=" & pstrScripCodeOrSymbol
                Else
                    strCorporateLink = "https://www.nseindia.com/companies-listing/corporate-filings-directory?symbol=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Technical Report" Then
                ' Only ZALVITRO has a chart link. NSE, or an unknown action, returns an empty string.
                If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    Dim objScrip As SecurityBase
                    ' For Technical Report, pstrKey must hold three "^"-separated parts (id,
                    ' exchange and market), as built in btnOpenLinks_Click. A caller must pass it,
                    ' because the optional default "" splits into a single part and has no
                    ' strTemp(1).
                    Dim strTemp() As String = pstrKey.Split("^"c)
                    Dim objContract As SLBContract
                    If strTemp(1) = Constants.General.EX_ZALVITRO_VALUE Then
                        ' A security outside the SLB market is read as SecurityBase, and an SLB
                        ' one as SLBContract. Either way its Token goes into the chart link, and a
                        ' failed lookup leaves the link empty.
                        If strTemp(2) <> Constants.General.MKT_SLB_VALUE Then
                            objScrip = gobjUtilityScript.GetScript(CInt(strTemp(1)), CLng(strTemp(0)), CInt(strTemp(2)))
                            If objScrip IsNot Nothing Then
                                strCorporateLink = "https://charting.bseindia.com/index.html?SYMBOL=" & CStr(objScrip.Token)
                            End If
                        Else
                            objContract = gobjUtilityScript.GetScript(CInt(strTemp(1)), CLng(strTemp(0)), CInt(strTemp(2)))
                            If objContract IsNot Nothing Then
                                strCorporateLink = "https://charting.bseindia.com/index.html?SYMBOL=" & CStr(objContract.Token)
                            End If
                        End If
                    End If
                End If
            End If
        Else
            strCorporateLink = ""
        End If
        Return strCorporateLink
    End Function

#End Region

End Class
