' Defines a dialog that changes the back office id and participant code of one or more trades.
' EditTrade loads a single trade from the local database or the server, fills the read-only labels
' and pre-selects its participant code. EditMultipleTrades hides the detail panel and only records
' the trade ids and count. btnSave_Click then posts the trade ids, the new back office id and the
' participant code to the edit-trade servlet. Whenever the back office selection changes, the
' participant code list is rebuilt from the exchange and market passed to SetModifyTradeExchMkt,
' so that call must come first.
#Region "Option settings"
Option Strict On
Option Explicit On
#End Region

Public Class frmModifyTrade
    Inherits GUI.cmpForm

#Region "Enumeration"
    ''' <summary>
    ''' These values index arrFields and arrValues in btnSave_Click: TRADEID is 0, BACKOFFICEID is 1
    ''' and PARTICIPANTCODE is 2.
    ''' </summary>
    Enum ModifyTrade
        TRADEID
        BACKOFFICEID
        PARTICIPANTCODE
    End Enum
#End Region

#Region "Variables"
    Private mobjUtilityLoginDet As Utilities.UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' EditTrade sets this to 1 and EditMultipleTrades sets it to the caller's count. btnSave_Click
    ''' asks for confirmation only when it is above 1.
    ''' </summary>
    Private mlngNoOfTrades As Long
    ''' <summary>
    ''' This only decides whether a success message is shown after saving. The parameterless
    ''' constructor leaves it False.
    ''' </summary>
    Private mblnIsOpenFromTrades As Boolean
    ''' <summary>
    ''' These exchange and market names are set by SetModifyTradeExchMkt and converted to ids in
    ''' SetParticipantCode.
    ''' </summary>
    Public mtstrExch As String
    Public mtstrMkt As String

#End Region

#Region "Public Property"
    Public Property LoginDetails() As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return mobjUtilityLoginDet
        End Get
        Set(ByVal pValue As Utilities.UtilitiesHelper.UtilityLoginDetails)
            mobjUtilityLoginDet = pValue
            ' The control is updated only once it exists. BlankAllowInCombo is set before
            ' LoginDetails is handed over.
            If ctlBackOfficeTradeMod IsNot Nothing Then
                ctlBackOfficeTradeMod.BlankAllowInCombo = True
                ctlBackOfficeTradeMod.LoginDetails = mobjUtilityLoginDet
            End If
        End Set
    End Property
#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ' New constructor
    Public Sub New(ByVal pblnIsOpenFromTrade As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mblnIsOpenFromTrades = pblnIsOpenFromTrade
    End Sub

#Region "Start of Modify Trades"

#Region " Public "
    ''' <summary>
    ''' Returns "" on success or when parsing throws. Returns the record's message text when the
    ''' status field is not "0", and the labels are then left untouched.
    ''' </summary>
    Public Function EditTrade(ByVal plngTradeId As Long) As String
        Dim strEditTrade As String = ""
        Dim arrFields(3) As String
        Dim arrValues(3) As String
        Dim blnFetchFromLocalDb As Boolean = False
        arrFields(0) = "tradeid"
        arrValues(0) = CStr(plngTradeId)
        Me.Cursor = Cursors.WaitCursor

        lblInfo.Text = "Single Trade Modification"
        mlngNoOfTrades = 1
        Panel1.Visible = True
        Panel2.Location = New System.Drawing.Point(0, 112)
        Me.Size = New System.Drawing.Size(872, 250)
        Try
            ' The source is chosen per login. The shared connection is locked so that opening the
            ' table and reading the trade run as one step against other users of
            ' gobjTransactionConn.
            If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
                Dim rZALROROTrade As New ZALRORO.Trade
                SyncLock gobjTransactionConn
                    ZALRORO.Trade.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
                    strEditTrade = rZALROROTrade.GetPreEditTradeUsingTradeId(gobjTransactionConn, plngTradeId)
                End SyncLock
                blnFetchFromLocalDb = True
            Else
                ' Only slot 0, the trade id, is filled; the other array slots stay Nothing.
                strEditTrade = GetDataFromServer(Constants.TradeBean.SERVLET_NAME_PRE_EDIT_TRADE, arrFields, arrValues, False, Nothing, False, "")
            End If
        Catch ex As Exception
            ' A failed fetch is only logged, so strEditTrade stays "" and is still handed to
            ' RecordHelper below.
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try
        Dim objEditRH As New RecordSplitter.RecordHelper(strEditTrade)
        Dim strTradeId As String
        Dim strTradeTime As String
        Dim strExch_Source As String
        Dim strSymbol As String
        Dim strInstType As String
        Dim strExpiryDate As String
        Dim strStrikePrice As String
        Dim strOptType As String
        Dim strPrice As String
        Dim strQty As String
        Dim strTradeNo As String
        Dim strBackOfficeId As String
        Dim strParticipantCode As String

        Try
            ' Row 0, column 0 holds the status, where "0" means success; on failure, column 1
            ' holds the message.
            If objEditRH.getField(0, 0) = "0" Then
                strTradeId = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Id)
                ' The exchange is read from a different column by source: f_Exchange from the
                ' local table, f_Source from the server reply.
                If blnFetchFromLocalDb Then
                    strExch_Source = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Exchange)
                Else
                    strExch_Source = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Source)
                End If
                strSymbol = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Symbol)
                strInstType = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_InstrumentType)
                strExpiryDate = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_ExpiryDate)
                strStrikePrice = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_StrikePrice)
                strOptType = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_OptionType)
                strTradeTime = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_TradeTime)
                strPrice = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Price)
                strQty = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Volume)
                strTradeNo = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Number)
                strBackOfficeId = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_BackOfficeId)
                strParticipantCode = objEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_ParticipantCode)

                lblTrId.Text = strTradeId

                lblExchvalue.Text = strExch_Source
                lblInstNameDisplay.Text = strInstType
                lblSymbolDisplay.Text = strSymbol
                lblExpiryDateDisplay.Text = strExpiryDate
                lblStrikePriceDisplay.Text = strStrikePrice
                lblOptTypeDisplay.Text = strOptType
                lblTradeTimeDisplay.Text = strTradeTime
                lblPriceDisplay.Text = strPrice
                lblQtyDisplay.Text = strQty
                lblTradeNoDisplay.Text = strTradeNo
                lblBackOfficeIdValue.Text = strBackOfficeId
                lblParticipantvalue.Text = strParticipantCode

                ' Pre-filling the combo with the current code means a save without changes sends
                ' the same participant code back.
                cboCPCode.Text = strParticipantCode

            Else
                Me.Cursor = Cursors.Default
                Return objEditRH.getField(0, 1).ToString
            End If
            Me.Cursor = Cursors.Default


        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Text, _
                CommonDialog.CustomDialogIcons.Error)
        End Try

        Return ""

    End Function
    ''' <summary>
    ''' The id string goes into lblTrId exactly as given, and btnSave_Click sends that text as the
    ''' single tradeid value. The form shrinks to the back office and participant inputs.
    ''' </summary>
    Public Sub EditMultipleTrades(ByVal pstrTradeIds As String, ByVal plngCount As Long)
        lblTrId.Text = pstrTradeIds
        lblInfo.Text = "Number of trades being modified : " & CStr(plngCount)
        mlngNoOfTrades = plngCount

        Panel1.Visible = False
        Panel2.Location = New System.Drawing.Point(0, 19)
        Me.Size = New System.Drawing.Size(570, 130)

    End Sub

#End Region

#Region " Events "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' An empty sub-user back office id blocks the save and nothing is sent.
        If ctlBackOfficeTradeMod.SubUserBackOfficeId.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter the new Backoffice Id", gstrMyTitle, _
                   Me.Text, CommonDialog.CustomDialogIcons.Error)

        Else

            ' Answering No returns before any request is built, so the form stays open.
            If mlngNoOfTrades > 1 Then

                If CommonDialog.MyMessage.Show("Modifying " & mlngNoOfTrades & " trades. Are you sure?", gstrMyTitle, _
                        Me.Text, CommonDialog.CustomDialogButtons.YesNo, _
                        CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.No Then

                    Exit Sub

                End If  ' If CommonDialog.MyMessage.Show("Modifying " & mlngNoOfTrades & " trades. Are you sure?"

            End If  ' If mlngNoOfTrades > 1 Then

            Try
                Dim arrFields(5) As String
                Dim arrValues(5) As String
                Dim strEditTrade As String
                Dim objEditRH As RecordSplitter.RecordHelper

                ' Each field name and value pair shares the enum's index, so the server receives
                ' three named values.
                arrFields(ModifyTrade.TRADEID) = "tradeid"
                arrValues(ModifyTrade.TRADEID) = CStr(lblTrId.Text.Trim())

                arrFields(ModifyTrade.BACKOFFICEID) = Constants.TradeBean.f_BackOfficeId
                arrValues(ModifyTrade.BACKOFFICEID) = ctlBackOfficeTradeMod.MyTextData
                arrValues(ModifyTrade.BACKOFFICEID) = CStr(ctlBackOfficeTradeMod.SubUserBackOfficeId)

                arrFields(ModifyTrade.PARTICIPANTCODE) = Constants.TradeBean.f_ParticipantCode
                arrValues(ModifyTrade.PARTICIPANTCODE) = CStr(cboCPCode.Text.Trim())

                Me.Cursor = Cursors.WaitCursor

                strEditTrade = GetDataFromServer(Constants.TradeBean.SERVLET_NAME_EDIT_TRADE, _
                                             arrFields, arrValues, False, Nothing, False, "")

                objEditRH = New RecordSplitter.RecordHelper(strEditTrade)

                ' A status above 0 is an error whose text is in column 1. A non-numeric status
                ' makes CInt throw, which the Catch below reports.
                If CInt(objEditRH.getField(0, 0)) > 0 Then
                    CommonDialog.MyMessage.Show(objEditRH.getField(0, 1), gstrMyTitle, _
                    Me.Text, CommonDialog.CustomDialogIcons.Error)

                Else
                    If mblnIsOpenFromTrades Then
                        CommonDialog.MyMessage.Show("Record modified Successfully", gstrMyTitle, _
                        Me.Text, CommonDialog.CustomDialogIcons.Information)
                    End If

                End If

                ' Reset all text fields 
                Clear_TextFields()

                Me.Close()
                Me.Cursor = Cursors.Default


            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ' Any exception restores the cursor and shows the message, and the form stays
                ' open.
                CommonDialog.MyMessage.Show(ex.Message, Me.Text, CStr(0))

            End Try

        End If


    End Sub
#End Region

#Region " Private "
    ''' <summary>
    ''' Blanks every display label, the back office text box and the participant combo text.
    ''' </summary>
    Public Sub Clear_TextFields()
        'reset all text fields
        lblExchvalue.Text = ""
        lblInstNameDisplay.Text = ""
        lblSymbolDisplay.Text = ""
        lblExpiryDateDisplay.Text = ""
        lblStrikePriceDisplay.Text = ""
        lblOptTypeDisplay.Text = ""
        lblTradeTimeDisplay.Text = ""
        lblPriceDisplay.Text = ""
        lblQtyDisplay.Text = ""
        lblTradeNoDisplay.Text = ""
        lblBackOfficeIdValue.Text = ""
        lblparticipantvalue.Text = ""
        txtBackOfficeId.Text = ""
        cboCPCode.Text = ""

    End Sub
#End Region

#End Region

#Region "Sub Form Load"

#Region "Private"

#Region "Form Load Events"
    Private Sub frmModifyTrade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboCPCode.Enabled = True
        ' The back office control gets its login details on load, before the user can change the
        ' selection that drives SetParticipantCode.
        FillBackOfficeCombo()
        ' Under Mono a bordered label sized to its text is no higher than the text and draws none of it.
        For Each lobjLabel As Label In Panel1.Controls.OfType(Of Label)().Where(Function(l) l.BorderStyle <> BorderStyle.None)
            lobjLabel.MinimumSize = New Size(0, 20)
        Next
    End Sub
#End Region

#Region "Form Methods"
    Private Sub FillBackOfficeCombo()

        ' The login object is taken from UtilityLoginDetails.GETInstance rather than from the
        ' LoginDetails property.
        mobjUtilityLoginDet = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        ctlBackOfficeTradeMod.LoginDetails = mobjUtilityLoginDet
    End Sub

    ''' <summary>
    ''' Call this before SetParticipantCode runs, because only these stored names pick which
    ''' participant codes are listed.
    ''' </summary>
    Public Sub SetModifyTradeExchMkt(ByVal strEx As String, ByVal strMkt As String)

        mtstrExch = strEx
        mtstrMkt = strMkt
    End Sub

    ''' <summary>
    ''' Rebuilds the participant code list for the current exchange, market and selected back office
    ''' user. The combo is unbound first, so it stays empty when dtCPCodes is Nothing.
    ''' </summary>
    Public Sub SetParticipantCode()
        cboCPCode.DataSource = Nothing



        Dim intExchangeId As Integer
        Dim intMarketId As Integer

        ' Names are converted to ids because the filters compare CPCodeEX and CPCodeMKT with
        ' numbers.
        intExchangeId = CInt(gobjUtilityEMS.GetExchangeId(mtstrExch))
        intMarketId = CInt(gobjUtilityEMS.GetMarketId(mtstrMkt))
        'populate the cp codes for the selected exch and market in the combobox

        If dtCPCodes IsNot Nothing Then

            ' When gobjUtilityEMS has internal codes, they replace dtCPCodes as the source table.
            If Not gobjUtilityEMS.dtInternalCPCodes Is Nothing Then
                dtCPCodes = gobjUtilityEMS.dtInternalCPCodes
            End If

            If (ctlBackOfficeTradeMod.SubUserDetail <> "" And Not dtCPCodes Is Nothing) Then

                ' For example, exchange id 1, market id 2 and back office user B1 give "CPCodeEX =
                ' '1' And CPCodeMKT ='2' And CPCodeMappedUser = 'B1'".
                Dim objDtRows() As DataRow = dtCPCodes.Select("CPCodeEX = '" & intExchangeId & "' And CPCodeMKT ='" & intMarketId & "' And CPCodeMappedUser = '" & ctlBackOfficeTradeMod.SubUserBackOfficeId & "'")

                Dim strCPCode As String = ""
                Dim objDtDefaultRows() As DataRow = dtCPCodes.Select("CPCodeEX = '" & intExchangeId & "' And CPCodeMKT ='" & intMarketId & "' And CPCodeSetDefault='Y' And CPCodeMappedUser = '" & ctlBackOfficeTradeMod.SubUserBackOfficeId & "'")

                ' Clone copies only the columns, so ImportRow can add the matching rows to an
                ' otherwise empty table.
                Dim objDtStdcpcodeDefault As DataTable = dtCPCodes.Clone()
                For Each row As DataRow In objDtDefaultRows
                    objDtStdcpcodeDefault.ImportRow(row)
                Next

                Dim dtstdDefaultCpCodes As DataTable = dtCPCodes.Clone()
                ' A blank first row lets the user choose no participant code; Rows.Add("") fills
                ' just the first column.
                dtstdDefaultCpCodes.Rows.Add("")

                For Each row As DataRow In objDtRows
                    dtstdDefaultCpCodes.ImportRow(row)
                Next

                cboCPCode.DataSource = Nothing
                cboCPCode.DataSource = New BindingSource(dtstdDefaultCpCodes, Nothing)
                cboCPCode.DisplayMember = "CPCode"
                cboCPCode.ValueMember = "CPCode"
                ' When several rows are flagged 'Y' as default, the first one wins. With none, the
                ' blank row stays selected.
                If objDtStdcpcodeDefault.Rows.Count > 0 Then
                    strCPCode = CType(objDtStdcpcodeDefault.Rows(0)("CPCode"), String)
                End If
                If strCPCode <> "" Then
                    cboCPCode.SelectedValue = strCPCode
                End If
            Else
                If ctlBackOfficeTradeMod.SubUserDetail <> "" Then
                    cboCPCode.DataSource = dtCPCodes
                    If Not dtCPCodes Is Nothing Then
                        cboCPCode.DisplayMember = dtCPCodes.Columns("CPCode").ToString()
                        cboCPCode.ValueMember = dtCPCodes.Columns("CPCodeMappedUser").ToString()
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Participant codes are filtered by the selected back office user, so each change of that
    ''' selection rebuilds the list.
    ''' </summary>
    Private Sub ctlBackOfficeTradeMod_cboBackofficeSelectedIndexChanged() Handles ctlBackOfficeTradeMod.cboBackofficeSelectedIndexChanged
        SetParticipantCode()

    End Sub
#End Region

#End Region

#End Region

End Class
