' Turns search results into delimited text and drives the contract search form.
' FillListViewHeaders picks a column layout from the market id and starts mstrStringBuilder with
' header records. AssignBondsToListView and AssignSecuritiesToListView then append one row per
' scrip to that same builder, so the header call must come first. RefreshForm reads the exchange
' and market combos, calls the search routine for that market and selects the first result.
' FindScrip fills the controls from the ids already set through ExchangeId and MarketId and can
' run the search itself. AddToSelectedScrips turns the selected list rows back into script objects
' in mobjSearchedScrips.
Imports System.Text
Imports Utilities
Imports Constants.General
Imports CommonDialog

Partial Public Class frmSearchContracts
    Inherits GUI.cmpForm

#Region "Private Data Members"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Appends one row per bond to mstrStringBuilder in the debt header order: Id, Symbol, ISIN,
    ''' Token, ActualTickSize, FaceValue, Coupon, Segment, SettlementType. The builder must already
    ''' hold the debt header records from FillListViewHeaders. A Nothing or empty collection appends
    ''' nothing.
    ''' </summary>
    Private Sub AssignBondsToListView(ByVal pobjScripCollection As Utilities.ScriptCollection)

        If (Not pobjScripCollection Is Nothing AndAlso pobjScripCollection.Count > 0) Then

            Dim lobjBond As Utilities.BOND
            Dim i As Integer

            For i = 0 To pobjScripCollection.Count - 1
                ' Each item is cast to BOND, so the caller must pass a collection that holds only
                ' bonds; CType fails on any other type.
                lobjBond = CType(pobjScripCollection.Item(i), Utilities.BOND)

                ' Fields are separated by | and each row ends with ~, the same separators the
                ' header records use. Blank or whitespace-only values are written as empty but
                ' still get their separator, so every row keeps nine fields to match the nine debt
                ' columns.
                mstrStringBuilder.Append(lobjBond.Id)
                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjBond.Symbol)) Then
                    mstrStringBuilder.Append(lobjBond.Symbol)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjBond.ISIN)) Then
                    mstrStringBuilder.Append(lobjBond.ISIN)
                Else
                    mstrStringBuilder.Append("")
                End If

                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjBond.Token)) Then
                    mstrStringBuilder.Append(lobjBond.Token)
                Else
                    mstrStringBuilder.Append("")
                End If

                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjBond.ActualTickSize)) Then
                    mstrStringBuilder.Append(lobjBond.ActualTickSize)
                Else
                    mstrStringBuilder.Append("")
                End If

                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjBond.FaceValue)) Then
                    mstrStringBuilder.Append(lobjBond.FaceValue)
                Else
                    mstrStringBuilder.Append("")
                End If

                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjBond.Coupon)) Then
                    mstrStringBuilder.Append(lobjBond.Coupon)
                Else
                    mstrStringBuilder.Append("")
                End If

                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjBond.Segment)) Then
                    mstrStringBuilder.Append(lobjBond.Segment)
                Else
                    mstrStringBuilder.Append("")
                End If

                mstrStringBuilder.Append("|")

                ' Codes 0, 1 and 2 become T+0, T+1 and T+2, so a bond with code "1" shows T+1. Any
                ' other non-blank code appends nothing and leaves the column empty, the same as a
                ' blank code.
                If (Not String.IsNullOrWhiteSpace(lobjBond.SettlementType)) Then
                    If lobjBond.SettlementType = "0" Then
                        mstrStringBuilder.Append("T+0")
                    ElseIf lobjBond.SettlementType = "1" Then
                        mstrStringBuilder.Append("T+1")
                    ElseIf lobjBond.SettlementType = "2" Then
                        mstrStringBuilder.Append("T+2")
                    End If
                Else
                    mstrStringBuilder.Append("")
                End If

                ' Row terminator; without it the next bond's Id would run into this row's last
                ' field.
                mstrStringBuilder.Append("~")
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Appends one row per scrip in the equity header order: Id, Symbol, Series, Name, Token, board
    ''' lot, tick size, ZALVITRO group. The same preconditions apply as for AssignBondsToListView.
    ''' </summary>
    Private Sub AssignSecuritiesToListView(ByVal pintExchangeId As Integer, ByVal pobjScripCollection As Utilities.ScriptCollection, ByVal pintMarketId As Integer)

        ' Nothing or an empty collection leaves the builder unchanged, so only the header records
        ' remain.
        If (Not pobjScripCollection Is Nothing AndAlso pobjScripCollection.Count > 0) Then

            Dim lobjScrip As Utilities.SecurityBase
            Dim i As Integer

            For i = 0 To pobjScripCollection.Count - 1
                ' Every item is cast to SecurityBase. The group column below casts further to
                ' BSEEGR or ZALVITROSecurity, depending on the market.
                lobjScrip = CType(pobjScripCollection.Item(i), Utilities.SecurityBase)

                ' Fields are joined by |, and blank or whitespace-only values are written as
                ' empty, so each row keeps exactly eight fields to match the equity header.
                mstrStringBuilder.Append(lobjScrip.Id)
                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjScrip.Symbol)) Then
                    mstrStringBuilder.Append(lobjScrip.Symbol)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")

                If (Not String.IsNullOrWhiteSpace(lobjScrip.Series)) Then
                    mstrStringBuilder.Append(lobjScrip.Series)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")

                If (Not String.IsNullOrWhiteSpace(lobjScrip.CompanyName)) Then
                    mstrStringBuilder.Append(lobjScrip.CompanyName)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If (Not String.IsNullOrWhiteSpace(lobjScrip.Token)) Then
                    mstrStringBuilder.Append(lobjScrip.Token)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")

                If (Not String.IsNullOrWhiteSpace(lobjScrip.BoardLotQuantity)) Then
                    mstrStringBuilder.Append(lobjScrip.BoardLotQuantity)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")

                If (Not String.IsNullOrWhiteSpace(lobjScrip.TickSize)) Then
                    mstrStringBuilder.Append(lobjScrip.TickSize)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                ' ZALVITRO EGR scrips are read as BSEEGR and other ZALVITRO scrips as ZALVITROSecurity.
                If (lobjScrip.ExchangeId = EX_ZALVITRO_VALUE AndAlso lobjScrip.MarketId = MKT_EGR_VALUE) Then
                    ' For a ZALVITRO EGR scrip the group column is BSEEGR.Group, or empty when
                    ' that value is blank.
                    If (lobjScrip.ExchangeId = EX_ZALVITRO_VALUE AndAlso Not String.IsNullOrWhiteSpace(CType(lobjScrip, Utilities.BSEEGR).Group)) Then
                        mstrStringBuilder.Append(CType(lobjScrip, Utilities.BSEEGR).Group)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                Else
                    ' AndAlso checks the exchange before the cast is evaluated, so non-ZALVITRO scrips
                    ' are never cast and their group column stays empty.
                    If (lobjScrip.ExchangeId = EX_ZALVITRO_VALUE AndAlso Not String.IsNullOrWhiteSpace(CType(lobjScrip, Utilities.ZALVITROSecurity).Group)) Then
                        mstrStringBuilder.Append(CType(lobjScrip, Utilities.ZALVITROSecurity).Group)
                    Else
                        mstrStringBuilder.Append("")
                    End If
                End If
                ' Ends the row so the next scrip starts a new record.
                mstrStringBuilder.Append("~")
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Resets lvwSearchedContracts to details view and starts a new mstrStringBuilder with four
    ''' header records chosen by market id. Equity and EGR share an eight-column layout, debt has
    ''' nine columns, SLB ten, repo nine, and every other market id gets a nine-column contract
    ''' layout. Rows appended later must list their fields in the same column order.
    ''' </summary>
    Private Sub FillListViewHeaders(ByVal lintExchangeID As Integer, ByVal pintMarketID As Integer)

        '/* Start clean *********************/
        lvwSearchedContracts.Clear()
        '/* End clean ***********************/

        If (pintMarketID = MKT_EQUITY_VALUE _
            OrElse pintMarketID = MKT_EGR_VALUE) Then
            With lvwSearchedContracts

                Call .Clear()

                .View = View.Details
                .GridLines = True
                .FullRowSelect = True

                .Visible = True
                .Enabled = True

                ' Making a new builder drops any rows from an earlier search. The Assign methods
                ' append to this instance, so they must run after this method.
                mstrStringBuilder = New StringBuilder()
                ' The last field of this first record equals the column count of the layout, 8
                ' here, and must change whenever the column list changes. The three records after
                ' the names each hold one entry per column.
                mstrStringBuilder.Append("0||1|8~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Series")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Name")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TOKEN")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("BoardLot")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TickSize(Paise)")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("ZALVITROGroupName")
                mstrStringBuilder.Append("~")

                ' Holds one entry for each of the eight columns. Adding or removing a column means
                ' editing this record and the next two as well.
                mstrStringBuilder.Append("SRN|SLAO|SLNO|SCAO|SRAO|SRNO|SRNO|SLNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|100|100|100|0|100|100|100")
                mstrStringBuilder.Append("~")

                mstrStringBuilder.Append("1|2|3|4|5|6|7|8")
                mstrStringBuilder.Append("~")


            End With



        ElseIf (pintMarketID = MKT_DEBT_VALUE) Then

            With lvwSearchedContracts

                Call .Clear()

                .View = View.Details
                .GridLines = True
                .FullRowSelect = True

                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder()
                ' Debt has nine columns, so the first record ends in 9. AssignBondsToListView
                ' writes its rows in this same column order.
                mstrStringBuilder.Append("0||1|9~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("ISIN")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TOKEN")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TickSize(Paise)")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("FaceValue")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Coupon")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Segment")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("SettlementType")
                mstrStringBuilder.Append("~")

                mstrStringBuilder.Append("SRN|SLAO|SLNO|SCAO|SRAO|SRO|SRNO|SRNO|SRNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|100|100|50|100|100|100|100|100")
                mstrStringBuilder.Append("~")

                mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9")
                mstrStringBuilder.Append("~")

            End With

        ElseIf (pintMarketID = MKT_SLB_VALUE) Then

            With lvwSearchedContracts

                Call .Clear()

                .View = View.Details
                .GridLines = True
                .FullRowSelect = True

                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder()
                ' SLB uses the contract layout plus MCF/MNF, ten columns in all, so the first
                ' record ends in 10 and the next three records each have ten entries.
                mstrStringBuilder.Append("0||1|10~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Token")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Instrument Type")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Name")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Expiry Date")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Strike Price")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Option Type")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Group")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("MCF/MNF")
                mstrStringBuilder.Append("~")

                mstrStringBuilder.Append("SRN|SRAO|SLNO|SLAO|SLAO|SLO|SRNO|SLNO|SLNO|SLNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|0|100|100|280|100|100|100|100|100")
                mstrStringBuilder.Append("~")

                mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9|10")
                mstrStringBuilder.Append("~")

            End With

        ElseIf (pintMarketID = MKT_REPO_VALUE) Then
            With lvwSearchedContracts

                Call .Clear()

                .View = View.Details
                .GridLines = True
                .FullRowSelect = True

                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder()
                ' The repo layout has nine columns, and the first record ends in 9 to match.
                mstrStringBuilder.Append("0||1|9~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Token")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("SecurityType")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("SettlementType")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("RepoType")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("RepoTenure")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Expiry Date")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("TickSize(Paise)")
                mstrStringBuilder.Append("~")

                mstrStringBuilder.Append("SRN|SLAO|SLNO|SCAO|SRAO|SRO|SRNO|SRNO|SRNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|200|100|100|150|100|100|100|75")
                mstrStringBuilder.Append("~")


                mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9")
                mstrStringBuilder.Append("~")

            End With
        Else

            ' Any market id not matched above, including an unknown one, gets the nine-column
            ' contract layout.
            With lvwSearchedContracts

                Call .Clear()

                .View = View.Details
                .GridLines = True
                .FullRowSelect = True

                .Visible = True
                .Enabled = True

                mstrStringBuilder = New StringBuilder()
                ' The nine columns run from Id to Group, and the following three records each have
                ' nine entries.
                mstrStringBuilder.Append("0||1|9~")
                mstrStringBuilder.Append("Id")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Token")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Instrument Type")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Symbol")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Name")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Expiry Date")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Strike Price")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Option Type")
                mstrStringBuilder.Append("|")
                mstrStringBuilder.Append("Group")
                mstrStringBuilder.Append("~")

                mstrStringBuilder.Append("SRN|SRAO|SLNO|SLAO|SLAO|SLO|SRNO|SLNO|SLNO")
                mstrStringBuilder.Append("~")
                mstrStringBuilder.Append("0|0|100|100|280|100|100|100|100")
                mstrStringBuilder.Append("~")

                mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9")
                mstrStringBuilder.Append("~")

            End With
        End If

    End Sub
    ''' <summary>
    ''' The group list always comes from ZALVITRO equity, whatever exchange is selected in the form.
    ''' </summary>
    Private Sub PopulateGroupNames()

        ' /* Start clean  **********************/
        cboGroupName.Items.Clear()
        ' /* End clean ************************/

        cboGroupName.Items.AddRange(UtilitiesHelper.UtilityScript.GetInstance.GetDistinctGroup(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, True))
    End Sub

    ''' <summary>
    ''' Rebuilds mobjSearchedScrips from the rows selected in lvwSearchedContracts. The previous
    ''' collection is replaced rather than added to, so it holds only the current selection.
    ''' </summary>
    Private Sub AddToSelectedScrips()

        ' Ids come from the combo texts at call time rather than from mintExchangeID and
        ' mintMarketID, so they follow any change made after the last search.
        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        Dim lobjIScript As Utilities.IScript

        mobjSearchedScrips = New Utilities.ScriptCollection
        Dim lstrSymbol As String
        For Each lobjListViewItem As ListViewItem In lvwSearchedContracts.SelectedItems
            ' The lookup key is the item's Text, which is its first column. Every layout in
            ' FillListViewHeaders heads that column Id.
            lstrSymbol = lobjListViewItem.Text.Trim

            ' Rows whose key returns no script are skipped, so the collection may be smaller than
            ' the selection or even empty.
            lobjIScript = UtilitiesHelper.UtilityScript.GetInstance.GetScript(lintExchangeId, lstrSymbol, lintMarketId)
            If Not lobjIScript Is Nothing Then
                ' Before it is added, the returned script gets its ExchangeId and MarketId set to
                ' the values read from the combos.
                lobjIScript.ExchangeId = lintExchangeId
                lobjIScript.MarketId = lintMarketId
                mobjSearchedScrips.Add(lobjIScript)

            End If
        Next lobjListViewItem
    End Sub
    ''' <summary>
    ''' Checks that an exchange and a market are chosen, then runs the search for that market and
    ''' selects the first result. If either choice is missing, only an information message is shown
    ''' and nothing is searched.
    ''' </summary>
    Private Sub RefreshForm()

        Dim lstrRollOver As String = ""
        If (cboExchange.SelectedIndex < 0) Then
            Call MyMessage.Show("Please Select An Exchange", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
        ElseIf (cboMarket.SelectedIndex < 0) Then
            Call MyMessage.Show("Please Select A Market", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
        Else
            ' mblnsearchincomplete blocks a second search while one is marked as running. The flag
            ' is raised before the ids are read.
            If mblnsearchincomplete Then
                Exit Sub
            Else
                mblnsearchincomplete = True
            End If

            ' The ids read here are stored in mintExchangeID and mintMarketID, which FindScrip and
            ' the ExchangeId and MarketId properties also use.
            mintExchangeID = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
            mintMarketID = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

            Try


                ' Only equity goes to SearchSecurities here, and repo has its own search. EGR,
                ' debt, SLB and every other market fall through to SearchContract, whereas
                ' FindScrip sends EGR to SearchSecurities.
                If ((mintMarketID = MKT_EQUITY_VALUE)) Then

                    Call SearchSecurities(mintExchangeID, mintMarketID, txtSymbol.Text, cboSeries.Text, cboGroupName.Text, txtCompany.Text)

                ElseIf (mintMarketID = MKT_REPO_VALUE) Then

                    '/* Start Clean ********************************/
                    Call SearchRepoContract(mintExchangeID, mintMarketID, ctlExpiryDate.ExpiryDate, ctlRepoContractSelector)
                    '/* End Clean **********************************/

                Else
                    ' Only SLB sends a rollover value. "With RollOver" gives "R,", and any other
                    ' selected item gives ",". An empty combo, or any other market, leaves the
                    ' value as "".
                    If mintMarketID = MKT_SLB_VALUE Then
                        If cboRollOver.Text <> "" Then
                            If (Me.cboRollOver.SelectedItem.ToString() = "With RollOver") Then
                                lstrRollOver = "R,"
                            Else
                                lstrRollOver = ","

                            End If
                        End If
                    End If
                    Call SearchContract(mintExchangeID, mintMarketID, cboInstType.Text, cboOptionType.Text, _
                        ctlExpiryDate.ExpiryDate, txtSymbol.Text, txtname.Text, cbocapacityGroup.Text, cboMCFMNF.Text, lstrRollOver)
                End If

                ' When there are results, the first row is selected and btnAdd becomes the
                ' AcceptButton, so pressing Enter triggers Add for that row.
                If (lvwSearchedContracts.Items.Count > 0) Then

                    lvwSearchedContracts.Items(0).Selected = True
                    Me.AcceptButton = btnAdd
                End If
            Catch lESearchException As Exception
                ' Any exception from the search is shown in an error dialog instead of being
                ' passed to the caller.
                Call MyMessage.Show(lESearchException.Message, "", GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
            End Try
        End If

    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Fills the search controls from its arguments and from the current mintExchangeID and
    ''' mintMarketID, so ExchangeId and MarketId should be set first. It then searches unless
    ''' pblnAutoRefresh is False. Unlike RefreshForm, it neither checks nor raises
    ''' mblnsearchincomplete, and it does not select a result.
    ''' </summary>
    Public Sub FindScrip(Optional ByVal pstrSymbol As String = "", _
                         Optional ByVal pstrInstrumentName As String = "", _
                         Optional ByVal pstrOptionType As String = "", _
                         Optional ByVal pstrExpiryDate As String = "", _
                         Optional ByVal pstrSeries As String = "", _
                         Optional ByVal pblnAutoRefresh As Boolean = True)

        ' Exchange and market names are looked up from the stored ids and written into the combos,
        ' so the combos reflect the ids set through the properties.
        Dim lstrExchange As String = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeID.ToString())
        Dim lStrMarket As String = mobjBusinessLogic.EMS.GetMarketString(mintMarketID).Trim

        ' The text box shows the symbol trimmed and upper-cased, but the search below receives
        ' pstrSymbol exactly as it was passed.
        txtSymbol.Text = pstrSymbol.Trim.ToUpper
        cboExchange.Text = lstrExchange
        cboMarket.Text = lStrMarket

        If (mintMarketID = MKT_EQUITY_VALUE _
            OrElse mintMarketID = MKT_EGR_VALUE) Then

            ' For ZALVITRO equity, pstrSeries is put in the group combo; for other exchanges it goes in
            ' the series combo.
            If (mintExchangeID = EX_ZALVITRO_VALUE) Then
                cboGroupName.Text = pstrSeries
            Else
                cboSeries.Text = pstrSeries
            End If
        Else

            cboInstType.Text = pstrInstrumentName
            ' For MCX, NMCE and DGCX the option type is blanked, both in the combo and in the
            ' search argument below.
            If (mintExchangeID = EX_MCX_VALUE OrElse mintExchangeID = EX_NMCE_VALUE _
                 OrElse mintExchangeID = EX_DGCX_VALUE) Then
                pstrOptionType = ""
            End If
            cboOptionType.Text = pstrOptionType

            ctlExpiryDate.ExpiryDate = pstrExpiryDate
        End If

        If (pblnAutoRefresh) Then

            If (mintMarketID = MKT_EQUITY_VALUE _
                OrElse mintMarketID = MKT_EGR_VALUE) Then

                ' pstrSeries is routed by exchange. For ZALVITRO it is sent as the group and the
                ' series is ""; for other exchanges it is sent as the series with an empty group.
                ' For example, a ZALVITRO call with pstrSeries "X" searches group "X". The company
                ' argument is always "".
                Call SearchSecurities(mintExchangeID, mintMarketID, pstrSymbol, If(mintExchangeID = EX_ZALVITRO_VALUE, "", pstrSeries), If(mintExchangeID = EX_ZALVITRO_VALUE, pstrSeries, ""), "")
            Else

                ' Name, capacity group, MCF/MNF and rollover are passed as Nothing, so an
                ' auto-refresh ignores those controls.
                Call SearchContract(mintExchangeID, mintMarketID, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSymbol, Nothing, Nothing, Nothing, Nothing)
            End If
        End If

    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Setting the id also writes the matching exchange name into cboExchange; the id is passed to
    ''' GetExchangeString as text.
    ''' </summary>
    Public Property ExchangeId() As Integer
        Get
            ExchangeId = mintExchangeID
        End Get
        Set(ByVal value As Integer)
            mintExchangeID = value
            cboExchange.Text = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeID.ToString())
        End Set
    End Property

    Public Property CapacityGroup() As String
        Get
            CapacityGroup = cbocapacityGroup.Text
        End Get
        Set(ByVal value As String)
            ' The capacity group list is filled on first use, so the combo has items before its
            ' text is set.
            If cbocapacityGroup.Items.Count = 0 Then FillCapacityGroup()
            cbocapacityGroup.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored id, not the combo. Setting the id also writes the matching
    ''' market name into cboMarket.
    ''' </summary>
    Public Property MarketId() As Integer
        Get
            MarketId = mintMarketID
        End Get
        Set(ByVal value As Integer)
            mintMarketID = value
            cboMarket.Text = mobjBusinessLogic.EMS.GetMarketString(mintMarketID)
        End Set
    End Property
    ''' <summary>
    ''' Stored in mstrLongExpiryDates without updating any control, unlike ExpiryDates.
    ''' </summary>
    Public WriteOnly Property LongExpiryDates() As String()

        Set(ByVal value As String())
            mstrLongExpiryDates = value
        End Set
    End Property
    ''' <summary>
    ''' Stored and also handed to ctlExpiryDate, so the expiry picker offers these dates.
    ''' </summary>
    Public WriteOnly Property ExpiryDates() As String()

        Set(ByVal value As String())
            mstrExpiryDates = value
            ctlExpiryDate.ExpiryDates = value
        End Set
    End Property
    ''' <summary>
    ''' Passed straight to the list view. When it is False only one row can be selected, so
    ''' AddToSelectedScrips yields at most one script.
    ''' </summary>
    Public WriteOnly Property MultiSelect() As Boolean
        Set(ByVal value As Boolean)
            lvwSearchedContracts.MultiSelect = value
        End Set
    End Property

    ''' <summary>
    ''' Overloads hides the base property but keeps the same get and set behavior.
    ''' </summary>
    Public Overloads Property MdiParent() As Form
        Get
            MdiParent = MyBase.MdiParent
        End Get
        Set(ByVal value As Form)
            MyBase.MdiParent = value
        End Set
    End Property
    ''' <summary>
    ''' Stores whatever object is given in mobjCaller and returns it unchanged.
    ''' </summary>
    Public Property Caller() As Object
        Get
            Caller = mobjCaller
        End Get
        Set(ByVal value As Object)
            mobjCaller = value
        End Set
    End Property
    ''' <summary>
    ''' Setting it also shows or hides ctlRepoContractSelector right away.
    ''' </summary>
    Public Property ShowctlRepocontract() As Boolean
        Get
            ShowctlRepocontract = mblnShowctlRepocontract
        End Get
        Set(ByVal value As Boolean)
            mblnShowctlRepocontract = value
            ctlRepoContractSelector.Visible = mblnShowctlRepocontract
        End Set
    End Property
#End Region

#Region "Overloaded Methods"
    ''' <summary>
    ''' Resets the cursor to the default before the base Close runs, so no other cursor stays set on
    ''' the form.
    ''' </summary>
    Public Overloads Sub Close()
        Me.Cursor = Cursors.Default
        MyBase.Close()
    End Sub
    ''' <summary>
    ''' These Overloads versions only call the base Show and Focus.
    ''' </summary>
    Public Overloads Sub Show()
        MyBase.Show()
    End Sub
    Public Overloads Function Focus() As Boolean
        Focus = MyBase.Focus()
    End Function
#End Region

#Region "Public Method"
    ''' <summary>
    ''' Empties the filter controls and the result list. cboExchange is cleared only when it is
    ''' enabled, so an exchange that a caller has locked is kept. cboMarket and cboSeries are not
    ''' touched here.
    ''' </summary>
    Public Sub Clear()

        cboInstType.SelectedIndex = -1
        cboInstType.Text = ""
        If cboExchange.Enabled = True Then
            cboExchange.SelectedIndex = -1
            cboExchange.Text = ""
        End If

        txtCompany.Text = ""
        cboOptionType.SelectedIndex = -1
        cboOptionType.Text = ""
        txtSymbol.Text = ""
        ctlExpiryDate.ExpiryDate = ""
        ctlExpiryDate.Text = ""
        lvwSearchedContracts.Items.Clear()
        lvwSearchedContracts.ClearObjects()
        txtname.Text = ""
        ' The capacity group and group name combos only lose their selection; their item lists
        ' stay filled.
        cbocapacityGroup.SelectedIndex = -1
        cboGroupName.SelectedIndex = -1
        ctlRepoContractSelector.RepoTenure = ""
        ctlRepoContractSelector.RepoType = ""
        ctlRepoContractSelector.SecurityType = ""
        ctlRepoContractSelector.MaturityDate = ""
        ctlRepoContractSelector.Symbol = ""
        ctlRepoContractSelector.SettlementType = ""

    End Sub
#End Region


    ''' <summary>
    ''' A plain get and set over mstrReceiveFunctionName.
    ''' </summary>
    Public Property ReceiveFunctionName() As String
        Get
            Return mstrReceiveFunctionName
        End Get
        Set(ByVal value As String)
            mstrReceiveFunctionName = value
        End Set
    End Property
End Class
