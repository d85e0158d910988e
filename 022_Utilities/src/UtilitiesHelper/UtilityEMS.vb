' Holds the shared exchange, market, segment and category lookup tables and uses them to turn
' display names into IDs and back, to test whether a combination is allowed, and to fill Windows
' Forms combo boxes. One instance is created lazily through GetInstance, and InitializeEMS must
' load the ID tables before the combo and lookup methods that index those arrays are used. The
' name arrays keep "All" at position 0; market and segment IDs are positions in those arrays,
' while exchange IDs come from the configured exchange table. The On...Changed methods pass a
' change in one combo on to the combos that depend on it, using the ID lookups, the
' delivery-segment test and the hard-coded combination validators. Instrument helpers map
' instrument type strings to segment or market IDs, and a set of flags records grid fitting
' choices.
Imports Constants.General
Imports Infrastructure
Imports CommonDialog
Imports System.Windows.Forms

Namespace UtilitiesHelper
    ''' <summary>
    ''' The class is marked serializable but is used as one shared object. The constructor is
    ''' private, so every caller reaches the same tables and flags through GetInstance, and whatever
    ''' InitializeEMS or the property setters store is seen by all forms at once.
    ''' </summary>
    <Serializable()> _
    Public Class UtilityEMS

        ''' <summary>
        ''' Display names of exchanges, kept in step with mArrExchangesID by position: the name at
        ''' position i belongs to the configured ID at position i. GetExchangeId and SetExchangeId
        ''' rely on this to translate in both directions. Position 0 holds "All", which
        ''' FillExchangeCombo uses as its blank choice and SetExchangeId uses as its fallback text.
        ''' </summary>
        Dim Exchange As String() = {"All", EX_ZALVITRO, EX_NSE, EX_NCDEX, EX_NMCE, EX_MCX, EX_DGCX, EX_USE}
        ''' <summary>
        ''' Display names of markets. Unlike exchanges, a market's ID is simply its position here:
        ''' GetMarketId returns the matching index, and GetMarketString indexes back by ID.
        ''' Reordering or inserting names therefore changes every market ID and every key in the
        ''' combination tables below. Position 0 is "All".
        ''' </summary>
        Dim Market As String() = {"All", MKT_EQUITY, MKT_DERIVATIVE, MKT_COMMODITIES, MKT_CURRENCY, MKT_MF, MKT_SLB, MKT_OFS, MKT_DEBT, MKT_REPO}
        ''' <summary>
        ''' Display names of segments, addressed by position in the same way as markets. Segment
        ''' values stored in mArrSegmentsID index into this array. Several loops run k up to
        ''' SEGMENTS.Length - 1 and use k both as a position here and as the third index of
        ''' mArrSegmentsID, so that dimension must be at least this long.
        ''' </summary>
        Dim Segment As String() = {"All", SGT_EQUITY, SGT_FUTURES, SGT_OPTIONS, SGT_COMM_CASH, SGT_COMM_FUTURES, SGT_COMM_OPTIONS}

        ''' <summary>
        ''' Configured exchange IDs, one per position of the Exchange names. A zero entry marks a
        ''' position with no active exchange, which FillExchangeCombo and GetValidExchanges skip.
        ''' IsValidExchange accepts an ID only if it appears at position 1 or later.
        ''' </summary>
        Private mArrExchangesID() As Integer = Nothing
        ''' <summary>
        ''' For each exchange row and market column, this holds the position in MARKETS of an
        ''' available market, or 0. Callers show MARKETS(value), so a zero cell turns into the "All"
        ''' entry. That is why the combo fillers test for a value above 0 when the All entry is not
        ''' wanted.
        ''' </summary>
        Private mArrMarketsID(,) As Integer = Nothing
        ''' <summary>
        ''' For each exchange, market and segment cell, this holds the position in SEGMENTS of an
        ''' available segment, or 0 for none. As with markets, a zero cell shows as "All".
        ''' GetMarketIDBasedOnSegmentNInstrumentName searches these cells for a segment ID to
        ''' recover the market column.
        ''' </summary>
        Private mArrSegmentsID(,,) As Integer = Nothing
        ''' <summary>
        ''' Indexed by exchange row, market column and a category number from GetCategory. A nonzero
        ''' cell means that exchange-market pair belongs to the category. OnExchangesChangedNEW and
        ''' FillCategoryExchgMktCombo read it to offer only the markets of the chosen category.
        ''' </summary>
        Private mArrExMktCat(,,) As Integer = Nothing
        ''' <summary>
        ''' Highest market column read by the loops over mArrMarketsID. The loops include this
        ''' value, so it is an inclusive upper bound, not a count. mintMaxSegmentId plays the same
        ''' part for the segment dimension.
        ''' </summary>
        Private mintMaxMarketId As Integer
        Private mintMaxSegmentId As Integer

        ''' <summary>
        ''' Backing field of the shared instance. It is Shared, so it lives for the whole process
        ''' once the first GetInstance call fills it.
        ''' </summary>
        Private Shared mobjInstance As UtilityEMS
        Public dtInternalCPCodes As DataTable

#Region "TO Avoid Compulsory column wrap and column Alignment in clientmargin Edit Grid"

        ''' <summary>
        ''' The grid fitting flags work in pairs. clientMarginFitColumn and clientMarginFitHeader
        ''' each set one flag of the first pair and clear the other; FitColumnAll and FitHeaderAll
        ''' do the same for the second pair. After any of those calls, at most one flag of each pair
        ''' is True.
        ''' </summary>
        Public UtilityblnfitColumn As Boolean

        Public UtilityblnfitHeader As Boolean
        Public UtilityblnfitColumnAll As Boolean
        Public UtilityblnfitHeaderAll As Boolean
#End Region

        ''' <summary>
        ''' Private, so instances come only from GetInstance. The tables stay Nothing until
        ''' InitializeEMS or the property setters fill them.
        ''' </summary>
        Private Sub New()

        End Sub

#Region "Shared Instance"
        ''' <summary>
        ''' Creates the shared instance on first use and returns that same object on every later
        ''' call. The instance starts with empty tables, so InitializeEMS must run once before the
        ''' combo and lookup methods that index the arrays.
        ''' </summary>
        Public Shared ReadOnly Property GetInstance() As UtilityEMS
            Get
                If mobjInstance Is Nothing Then
                    mobjInstance = New UtilityEMS()
                End If
                Return mobjInstance
            End Get
        End Property

        ''' <summary>
        ''' Loads all lookup tables in one call. Arrays are reference types, so the stored fields
        ''' point at the caller's arrays, and later changes the caller makes to their cells are seen
        ''' here too. The two maximum IDs become the inclusive loop bounds used throughout the
        ''' class.
        ''' </summary>
        Public Sub InitializeEMS(ByVal pArrExchangesID() As Integer, ByVal pArrMarketsID(,) As Integer, ByVal pArrSegmentsID(,,) As Integer, ByVal pintMaxMarketId As Integer, _
        ByVal pintMaxSegmentId As Integer, ByVal pArrExMktCat(,,) As Integer)
            mArrExchangesID = pArrExchangesID
            mArrMarketsID = pArrMarketsID
            mArrSegmentsID = pArrSegmentsID
            mintMaxMarketId = pintMaxMarketId
            mintMaxSegmentId = pintMaxSegmentId
            mArrExMktCat = pArrExMktCat
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' The getter returns the live name array and the setter replaces it. Replacing it changes
        ''' every name-to-ID translation, because market and segment IDs are positions in these
        ''' arrays. MARKETS and SEGMENTS below behave the same way.
        ''' </summary>
        Public Property EXCHANGES() As String()
            Get
                Return Exchange
            End Get
            Set(ByVal value As String())
                Exchange = value
            End Set
        End Property

        Public Property MARKETS() As String()
            Get
                Return Market
            End Get
            Set(ByVal value As String())
                Market = value
            End Set
        End Property

        Public Property SEGMENTS() As String()
            Get
                Return Segment
            End Get
            Set(ByVal value As String())
                Segment = value
            End Set
        End Property

        ''' <summary>
        ''' These setters replace one table at a time. Loops elsewhere assume mArrMarketsID and
        ''' mArrSegmentsID have a row for every position of the exchange ID array, so tables
        ''' replaced separately must keep those sizes in step.
        ''' </summary>
        Public Property ValidExhangeIDs() As Integer()
            Get
                Return mArrExchangesID
            End Get
            Set(ByVal value As Integer())
                mArrExchangesID = value
            End Set
        End Property

        Public Property ValidMarketIDs() As Integer(,)
            Get
                Return mArrMarketsID
            End Get
            Set(ByVal value As Integer(,))
                mArrMarketsID = value
            End Set
        End Property

        Public Property ValidSegmentIDs() As Integer(,,)
            Get
                Return mArrSegmentsID
            End Get
            Set(ByVal value As Integer(,,))
                mArrSegmentsID = value
            End Set
        End Property

        Public Property ValidExMktCat() As Integer(,,)
            Get
                Return mArrExMktCat
            End Get
            Set(ByVal value As Integer(,,))
                mArrExMktCat = value
            End Set
        End Property

        ''' <summary>
        ''' Market columns are looped from 0 or 1 up to and including this value, so it must not
        ''' exceed the last column index of mArrMarketsID. MAXSegmentID bounds the segment dimension
        ''' of mArrSegmentsID in the same way.
        ''' </summary>
        Public Property MAXMarketID() As Integer
            Get
                Return mintMaxMarketId
            End Get
            Set(ByVal value As Integer)
                mintMaxMarketId = value
            End Set
        End Property

        Public Property MAXSegmentID() As Integer
            Get
                Return mintMaxSegmentId
            End Get
            Set(ByVal value As Integer)
                mintMaxSegmentId = value
            End Set
        End Property
#End Region

#Region "Functions to take care of combos for Category,Exchange,Segment,Market"


        ''' <summary>
        '''****Function to take care of combos for Category,Exchange,Segment,Market*****
        '''</summary>
        '''<param name=pcboExchange>
        '''Exchange combobox
        ''' </param>
        '''<param name=pcboMarket>
        ''' Market combobox
        ''' </param>
        '''<param name=pcboSegment>
        ''' Segment combobox
        '''</param>
        '''<param name= pobjcategory>
        ''' Category combobox
        '''</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub OnExchangesChangedNEW(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, Optional ByRef pcboSegment As ComboBox = Nothing, Optional ByVal pblnAllFlag As Boolean = True, Optional ByRef pobjCategory As ComboBox = Nothing, Optional ByVal pblnShowDelivery As Boolean = False)

            ' Rebuilds the market combo, and the segment combo when one is given, after the
            ' exchange selection changes. The chosen exchange name becomes its configured ID; a
            ' blank or zero ID means every exchange row is scanned, otherwise only that row. With
            ' a category other than blank or ALL, markets come from the category table. Without a
            ' category, every market and segment in the ID tables is offered. pblnAllFlag keeps or
            ' drops the All names produced by zero cells.
            Dim intExchID As Integer
            Dim strExchID As String
            Dim i As Integer
            Dim j, k, l, m, n, o, p, q, r, s As Integer

            ' GetExchangeId returns "0" when the combo is blank or its text matches no name, which
            ' sends control to the scan of all exchanges below.
            strExchID = GetExchangeId(pcboExchange)
            pcboMarket.Items.Clear()
            pcboMarket.Text = ""
            If Not pcboSegment Is Nothing Then
                pcboSegment.Items.Clear()
                pcboSegment.Text = ""
            End If

            'Add Basic All 

            pcboMarket.Items.Add("ALL")

            ' In Visual Basic a Nothing string compares equal to "", so a lookup that logged an
            ' error and returned Nothing also takes the all-exchanges path.
            If strExchID = "" OrElse strExchID = "0" Then
                ' No exchange is chosen, so every exchange row (row 0 included) and every market
                ' column from 0 to mintMaxMarketId is visited. Duplicates collapse because each
                ' add is guarded by Items.Contains.
                For i = 0 To mArrExchangesID.Length - 1
                    For j = 0 To mintMaxMarketId
                        If pobjCategory IsNot Nothing AndAlso (pobjCategory.Text <> "" AndAlso pobjCategory.Text <> "ALL") Then
                            ' Markets are picked from the category table here. Their text comes
                            ' from GetMarketString(j), which returns an empty string for column 0
                            ' or for a market ID that IsValidMarket rejects.
                            If mArrExMktCat(i, j, CInt(GetCategory(pobjCategory.Text.Trim))) <> 0 Then

                                ''''Add Market
                                If Not pcboMarket.Items.Contains(GetMarketString(j)) Then
                                    pcboMarket.Items.Add(GetMarketString(j))
                                End If
                            End If

                            'Segment
                            If Not pcboSegment Is Nothing Then
                                For k = 0 To SEGMENTS.Length - 1

                                    ' The delivery test receives the loop position k, not the
                                    ' value stored in the segment table. Positions equal to a
                                    ' delivery segment ID are skipped unless pblnShowDelivery is
                                    ' True; the same pattern recurs in every segment loop below.
                                    If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                                    ' Segments are filtered cell by cell with
                                    ' ValidCategoryEMSCombination. The exchange combo text is
                                    ' passed unchanged, along with False for category-wise
                                    ' checking. As a result, a category whose exchange, segment
                                    ' and market are all blank or ALL still passes.
                                    If ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text, SEGMENTS(mArrSegmentsID(i, j, k)), MARKETS(mArrMarketsID(i, j)), False) = "" Then


                                        'Add Segment for Equity, Futures, Options, Commodity
                                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(i, j, k))) Then

                                            If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, j, k)))
                                            Else
                                                ' With pblnAllFlag False, only cells holding a
                                                ' positive segment position are added, which drops
                                                ' the "All" name that a zero cell would produce. The
                                                ' market and segment adds below use the same rule.
                                                If mArrSegmentsID(i, j, k) > 0 Then
                                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, j, k)))
                                                End If

                                            End If

                                        End If

                                    End If
                                Next
                            End If


                        Else
                            'Add Market
                            If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(i, j))) Then

                                If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                    pcboMarket.Items.Add(MARKETS(mArrMarketsID(i, j)))
                                Else
                                    If mArrMarketsID(i, j) > 0 Then
                                        pcboMarket.Items.Add(MARKETS(mArrMarketsID(i, j)))
                                    End If
                                End If
                            End If

                            'Segment

                            If Not pcboSegment Is Nothing Then
                                For k = 0 To SEGMENTS.Length - 1

                                    If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                                    'Add Segment 
                                    If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(i, j, k))) Then

                                        If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, j, k)))
                                        Else
                                            If mArrSegmentsID(i, j, k) > 0 Then
                                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, j, k)))
                                            End If


                                        End If
                                    End If
                                Next
                            End If

                        End If

                    Next


                Next
            Else
                ' A specific exchange was chosen. Its configured ID is used directly as the row
                ' index of the market, segment and category tables, so those tables must be laid
                ' out by exchange ID, not by position in the name array.
                intExchID = CInt(strExchID)

                ' Here the column loop runs over every position of MARKETS rather than up to
                ' mintMaxMarketId, so the tables' market dimension must be at least as long as the
                ' market name array.
                For j = 0 To MARKETS.Length - 1

                    If pobjCategory IsNot Nothing AndAlso (pobjCategory.Text <> "" AndAlso pobjCategory.Text <> "ALL") Then

                        ' The category selects markets from the category table for this one
                        ' exchange row. Unlike the no-exchange path, the segments added below are
                        ' not checked against the category.
                        If mArrExMktCat(intExchID, j, CInt(GetCategory(pobjCategory.Text.Trim))) <> 0 Then

                            'Add Market
                            If Not pcboMarket.Items.Contains(GetMarketString(j)) Then

                                pcboMarket.Items.Add(GetMarketString(j))

                            End If

                        End If
                    Else

                        If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(intExchID, j))) Then

                            If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchID, j)))
                            Else
                                If mArrMarketsID(intExchID, j) > 0 Then
                                    pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchID, j)))
                                End If

                            End If

                        End If
                    End If


                    'Add Segment
                    If Not pcboSegment Is Nothing Then

                        For k = 0 To SEGMENTS.Length - 1

                            If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                            ' Segment cells of this exchange row are added for every market
                            ' column, whether or not that market was added above. The delivery and
                            ' All filters still apply.
                            If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchID, j, k))) Then
                                If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID, j, k)))

                                Else
                                    If mArrSegmentsID(intExchID, j, k) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID, j, k)))

                                    End If
                                End If
                            End If

                        Next

                    End If

                Next


            End If

        End Sub

        ''' <summary>
        ''' Function to fill Market from Exchange,Segment for exmktsgt.dll
        ''' </summary>
        ''' <param name="pcboExchange"></param>
        ''' <param name="pcboMarket"></param>
        ''' <param name="pcboSegment"></param>
        ''' <param name="pblnAllFlag"></param>
        ''' <param name="pcboCategory"></param>
        ''' <remarks></remarks>
        Public Sub OnMarketChangedNEW(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcboSegment As ComboBox, Optional ByVal pblnAllFlag As Boolean = True, Optional ByVal pcboCategory As ComboBox = Nothing, Optional ByVal pblnShowDelivery As Boolean = False)

            ' Rebuilds the segment combo after the market selection changes. Exchange and market
            ' names become IDs, with blank or unmatched text giving 0. The pair then picks one of
            ' four cases: neither chosen, exchange only, market only, or both. Only the segment
            ' combo is cleared, and its text is left as it was.
            Dim strExchID As String
            Dim strMarketID As String
            Dim intExchID As Integer
            Dim intMarketID As Integer
            Dim i As Integer
            Dim j, k, l, m, n, u As Integer
            pcboSegment.Items.Clear()
            strExchID = GetExchangeId(pcboExchange)
            ' A blank result is treated like "0", so the case test below only needs to compare
            ' with zero.
            If strExchID.Trim = "" Then

                intExchID = 0
            Else
                intExchID = CInt(strExchID)
            End If

            strMarketID = GetMarketId(pcboMarket)
            If strMarketID.Trim = "" Then
                intMarketID = 0
            Else
                intMarketID = CInt(strMarketID)
            End If
            ' Nothing is chosen. With a category combo, a segment name is kept when
            ' ValidCategoryEMSCombination passes it for the category alone; an empty category text
            ' falls into the blank-category rules and passes every segment. Without a category
            ' combo, FillSegmentCombo builds the full list, and pblnAllFlag becomes its add-blank
            ' flag.
            If intMarketID = 0 AndAlso intExchID = 0 Then
                If pcboCategory IsNot Nothing Then
                    For j = 0 To SEGMENTS.Length - 1
                        If ValidCategoryEMSCombination(pcboCategory.Text, "", SEGMENTS(j), "", False) = "" Then

                            If IS_DeliverySegment(j) = True AndAlso pblnShowDelivery = False Then Continue For

                            pcboSegment.Items.Add(Segment(j))

                        End If
                    Next
                Else
                    'No category is provided
                    FillSegmentCombo(pcboSegment, pblnAllFlag, pblnShowDelivery)
                End If
            ElseIf intMarketID = 0 AndAlso intExchID <> 0 Then
                ' Exchange only. The market loop runs over as many columns as the market combo
                ' currently holds, so the items left there by OnExchangesChangedNEW decide how
                ' much of the exchange row is read.
                For i = 0 To pcboMarket.Items.Count - 1

                    For j = 0 To SEGMENTS.Length - 1

                        If IS_DeliverySegment(j) = True AndAlso pblnShowDelivery = False Then Continue For

                        'Add Segment
                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchID, i, j))) Then
                            If (pcboCategory IsNot Nothing) AndAlso (pcboCategory.Text <> "" AndAlso pcboCategory.Text <> "ALL") Then
                                If pblnAllFlag Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating

                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID, i, j)))
                                    ' pblnAllFlag is a ByVal copy, so clearing it affects only
                                    ' this call. The first new segment is added without the
                                    ' positive-value test, and in this category branch without the
                                    ' category check too; every later segment must pass them. The
                                    ' other cases of this method use the flag the same way.
                                    pblnAllFlag = False
                                Else
                                    ' Later segments must pass ValidCategoryEMSCombination with
                                    ' the full category, exchange, segment and market texts, and
                                    ' must also hold a positive segment position.
                                    If ValidCategoryEMSCombination(pcboCategory.Text, pcboExchange.Text, SEGMENTS(mArrSegmentsID(intExchID, i, j)), pcboMarket.Text, False) = "" AndAlso _
                                        mArrSegmentsID(intExchID, i, j) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID, i, j)))
                                    End If

                                End If
                            Else
                                If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating

                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID, i, j)))
                                    pblnAllFlag = False
                                Else
                                    If mArrSegmentsID(intExchID, i, j) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID, i, j)))
                                    End If
                                End If
                            End If
                        End If

                    Next
                Next


            ElseIf intMarketID <> 0 AndAlso intExchID = 0 Then
                ' Market only. Every exchange row up to the exchange combo's item count is read at
                ' the chosen market column, and no category filter applies in this case.
                For i = 0 To pcboExchange.Items.Count - 1

                    For j = 0 To SEGMENTS.Length - 1
                        If IS_DeliverySegment(j) = True AndAlso pblnShowDelivery = False Then Continue For

                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(i, intMarketID, j))) Then

                            If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating

                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, intMarketID, j)))
                                pblnAllFlag = False
                            Else
                                If mArrSegmentsID(i, intMarketID, j) > 0 Then
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, intMarketID, j)))
                                End If
                            End If

                        End If


                    Next

                Next

            Else
                ' Both are chosen, so the single cell row for that exchange and market supplies
                ' all the segments.
                For k = 0 To SEGMENTS.Length - 1
                    If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                    If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchID, intMarketID, k))) Then

                        If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating

                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID, intMarketID, k)))
                            pblnAllFlag = False
                        Else
                            If mArrSegmentsID(intExchID, intMarketID, k) > 0 Then
                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID, intMarketID, k)))
                            End If
                        End If

                    End If
                Next

            End If
        End Sub

        ''' <summary>
        ''' Function to fill Exchage from Market,Category for exmktsgt.dll
        ''' </summary>
        ''' <param name="pcboCategory"></param>
        ''' <param name="pcboExchange"></param>
        ''' <param name="pcboMarket"></param>
        ''' <param name="pcbosegment"></param>
        ''' <remarks></remarks>
        Public Sub OnCategoryChangedNEW(ByRef pcboCategory As ComboBox, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcbosegment As ComboBox, Optional ByVal pblnShowDelivery As Boolean = False)

            ' Adds the exchanges, markets and segments allowed for the chosen category. The
            ' exchange and market combos are not cleared, so their existing entries stay. The loop
            ' bounds are the item counts at the start of each loop. Markets are filled only under
            ' an exchange that is newly added, and segments only under a market that is newly
            ' added.
            Dim i, j As Integer
            Dim strCategory As String
            Dim k, l As Integer
            strCategory = pcboCategory.Text
            If Not pcbosegment Is Nothing Then pcbosegment.Items.Clear()
            '""""""""""""Add Exchanges and market"""""""""""""""
            For i = 0 To pcboExchange.Items.Count - 1
                ' GetExchangeString takes the loop position as an exchange ID and returns "" for 0
                ' or an inactive ID. The validator then sees a blank exchange and checks the
                ' category alone, which passes because category-wise checking is off here.
                If ValidCategoryEMSCombination(strCategory, GetExchangeString(i), "", "") = "" Then
                    If Not pcboExchange.Items.Contains(GetExchangeString(i)) Then
                        pcboExchange.Items.Add(GetExchangeString(i))

                        '"""""Add Market"""""""
                        For j = 0 To pcboMarket.Items.Count - 1
                            If ValidCategoryEMSCombination(strCategory, GetExchangeString(i), "", GetMarketString(j)) = "" Then
                                If Not pcboMarket.Items.Contains(GetMarketString(j)) Then
                                    pcboMarket.Items.Add(GetMarketString(j))

                                    '""""Add Segment""""""
                                    For k = 0 To SEGMENTS.Length - 1

                                        If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                                        If ValidCategoryEMSCombination(strCategory, GetExchangeString(i), SEGMENTS(k), GetMarketString(j)) = "" Then
                                            If pcbosegment IsNot Nothing AndAlso pcbosegment.Items.Contains(Segment(k)) = False Then
                                                pcbosegment.Items.Add(Segment(k))
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            ' Positions with no exchange or market name add an empty string above, and these
            ' removals take it out again. The Contains guards keep at most one empty entry per
            ' combo, so a single Remove is enough.
            If Not pcboExchange Is Nothing Then
                pcboExchange.Items.Remove(String.Empty)
            End If
            If Not pcboMarket Is Nothing Then
                pcboMarket.Items.Remove(String.Empty)
            End If
            If Not pcbosegment Is Nothing Then
                pcbosegment.Items.Remove(String.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Function to fill Market and Exchange from Category for Comfin.dll
        ''' </summary>
        ''' <param name="Category"></param>
        ''' <param name="pcboExchange"></param>
        ''' <param name="pcboMarket"></param>
        ''' <remarks></remarks>
        Public Sub FillCategoryExchgMktCombo(ByRef Category As Integer, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox)
            ' Lists the exchanges and markets whose exchange-market pair is marked in the category
            ' table for the given category number, after an ALL entry in each combo. Row 0 and
            ' column 0 are skipped. Names come from GetExchangeString and GetMarketString, which
            ' take the loop positions as IDs. A category number outside the table's third
            ' dimension raises an error.
            Dim i, j, k As Integer

            pcboExchange.Items.Clear()
            pcboMarket.Items.Clear()

            'Add Basic All 
            pcboExchange.Items.Add("ALL")
            pcboMarket.Items.Add("ALL")

            For i = 1 To mArrExchangesID.Length - 1
                'Add Market
                For j = 1 To mintMaxMarketId

                    For k = 1 To mArrExMktCat.Length - 1
                        'ExMktCat is present
                        If mArrExMktCat(CInt(i), CInt(j), Category) <> 0 Then
                            ' add Exchange and Market
                            If Not pcboExchange.Items.Contains(GetExchangeString(i)) Then
                                pcboExchange.Items.Add(GetExchangeString(i))
                            End If
                            If Not pcboMarket.Items.Contains(GetMarketString(j)) Then
                                pcboMarket.Items.Add(GetMarketString(j))
                            End If
                        End If
                    Next


                Next
            Next
        End Sub

#End Region

#Region "Funcitions to populate combo"

        ''' <summary>
        ''' Function to fill the Exchange By name
        ''' </summary>
        ''' <param name="pcboExchange"></param>
        ''' <remarks></remarks>
        Public Sub FillExchangeCombo(ByRef pcboExchange As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
            ' Lists the name at every position from 1 whose configured exchange ID is nonzero,
            ' optionally after the position-0 name. Nothing beyond that optional first entry is
            ' listed when the ID table is missing or holds only position 0.
            Dim i As Integer
            pcboExchange.Items.Clear()

            If pblnAddBlankValue = True Then
                pcboExchange.Items.Add(Exchange(0))
            End If

            If Not mArrExchangesID Is Nothing AndAlso mArrExchangesID.Length > 1 Then


                For i = 1 To mArrExchangesID.Length - 1
                    If mArrExchangesID(i) <> 0 Then
                        pcboExchange.Items.Add(Exchange(i))
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' Function to fill the Market By name
        ''' </summary>
        ''' <param name="pcboMarket"></param>
        ''' <remarks></remarks>
        Public Sub FillMarketCombo(ByRef pcboMarket As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True)
            ' Offers the union of markets available on any exchange. For each exchange row from 1
            ' and market column from 1 to mintMaxMarketId, a nonzero cell adds the name at that
            ' column position. The Contains guard keeps a market offered by several exchanges to
            ' one entry.
            Dim i, j As Integer
            pcboMarket.Items.Clear()

            If pblnAddBlankValue = True Then
                pcboMarket.Items.Add(Market(0))
            End If


            If Not mArrExchangesID Is Nothing Then

                For i = 1 To mArrExchangesID.Length - 1

                    For j = 1 To mintMaxMarketId

                        If mArrMarketsID(i, j) <> 0 Then
                            If Not pcboMarket.Items.Contains(Market(j)) Then
                                pcboMarket.Items.Add(Market(j))
                            End If
                        End If
                    Next
                Next

            End If
        End Sub

        ''' <summary>
        ''' Function to fill the Segment
        ''' </summary>
        ''' <param name="pcboSegment"></param>
        ''' <remarks></remarks>
        Public Sub FillSegmentCombo(ByRef pcboSegment As ComboBox, Optional ByVal pblnAddBlankValue As Boolean = True, Optional ByVal pblnShowDelivery As Boolean = False)
            ' Offers the union of segments across all exchange and market cells. The segment
            ' position k serves as both the name index and the delivery test input, so delivery
            ' segments stay out unless pblnShowDelivery is True.
            Dim i, j, k As Integer
            pcboSegment.Items.Clear()

            If pblnAddBlankValue = True Then
                pcboSegment.Items.Add(Segment(0))
            End If

            If Not mArrExchangesID Is Nothing Then

                For i = 1 To mArrExchangesID.Length - 1
                    For j = 1 To mintMaxMarketId
                        For k = 1 To mintMaxSegmentId

                            If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                            If mArrSegmentsID(i, j, k) <> 0 Then
                                If Not pcboSegment.Items.Contains(Segment(k)) Then
                                    pcboSegment.Items.Add(Segment(k))
                                End If
                            End If
                        Next
                    Next
                Next

            End If
        End Sub


#End Region

#Region "Functions to take care of Instruments"

        ''' <summary>
        ''' Maps a segment name to its position with GetSegmentId and applies the delivery test to
        ''' that number; a blank or unknown name becomes "0" first. The equity delivery flag stays
        ''' at its default "N", so equity never counts as delivery through this method.
        ''' </summary>
        Public Function IS_DeliverySegmentName(ByVal pstrSegmentName As String) As Boolean

            Dim intSegmentID As Integer

            intSegmentID = CInt(GetSegmentId(pstrSegmentName))

            Return IS_DeliverySegment(intSegmentID)

        End Function

        ''' <summary>
        ''' Returns True for the five delivery segment IDs, and for the equity ID only when the
        ''' caller passes "Y"; any other ID or flag value gives False. Being Shared, it needs no
        ''' loaded tables, and every combo filler uses it as the delivery filter.
        ''' </summary>
        Public Shared Function IS_DeliverySegment(ByVal pintSegmentID As Integer, Optional ByVal pstrIntradeDeliveryFlag As String = "N") As Boolean
            If pintSegmentID = SGT_FUTURES_DELIVERY_VALUE OrElse pintSegmentID = SGT_OPTIONS_DELIVERY_VALUE OrElse pintSegmentID = SGT_COMM_CASH_DELIVERY_VALUE _
            OrElse pintSegmentID = SGT_COMM_FUTURES_DELIVERY_VALUE OrElse pintSegmentID = SGT_COMM_OPTIONS_DELIVERY_VALUE Then
                Return True
            End If
            'In BOW187A we need to find whether delivery flag is ON for Equity Segment, Sent Parameter for this changes in calls 
            'Else we assume the Flag as OFF

            If pintSegmentID = SGT_EQUITY_VALUE AndAlso pstrIntradeDeliveryFlag = "Y" Then
                Return True
            End If

            Return False

        End Function


        ''' <summary>
        ''' Fills the instrument combo with the instrument types of every segment valid for the
        ''' given exchange and market. Each segment ID from 1 to mintMaxSegmentId is checked with
        ''' ValidEMSCombination, and each one that passes adds its list from
        ''' GetInstrumentNameBasedOnSegment. AddRange appends without a Contains check, so a type
        ''' returned by two segments appears twice.
        ''' </summary>
        Public Sub FillInstrumentNamesBasedOnExchangeNMarket(ByRef pcboInstrumentName As System.Windows.Forms.ComboBox, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pblnAddBlankValue As Boolean = False)
            Dim i As Integer
            Dim strExchange As String, strMarket As String, strSegment As String = "", strInstrument As String = ""
            Dim intMaxSegmentId As Integer

            pcboInstrumentName.Items.Clear()
            If pblnAddBlankValue = True Then
                pcboInstrumentName.Items.Add("")
            End If

            ' Blank, zero or inactive IDs give empty names, which ValidEMSCombination treats like
            ' ALL. For example, with both names empty each check becomes a segment-only case that
            ' returns "", so every segment contributes.
            strExchange = GetExchangeString(pstrExchangeId)
            strMarket = GetMarketString(pstrMarketId)
            intMaxSegmentId = mintMaxSegmentId

            For i = 1 To intMaxSegmentId
                strSegment = GetSegmentString(i.ToString)
                If ValidEMSCombination(strExchange, strSegment, strMarket) = "" Then

                    pcboInstrumentName.Items.AddRange(GetInstrumentNameBasedOnSegment(i.ToString, pstrMarketId))
                End If
            Next

        End Sub

        ''' <summary>
        ''' Makes the same selection as the Sub overload above, but collects the result into a
        ''' string array for callers without a combo. The optional blank entry goes first.
        ''' </summary>
        Public Function FillInstrumentNamesBasedOnExchangeNMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pblnAddBlankValue As Boolean = False) As String()

            Dim i As Integer
            Dim strExchange As String, strMarket As String, strSegment As String = "", strInstrument As String = ""
            Dim intMaxSegmentId As Integer
            Dim objCol As New ArrayList

            If pblnAddBlankValue = True Then
                objCol.Add("")
            End If

            strExchange = GetExchangeString(pstrExchangeId)
            strMarket = GetMarketString(pstrMarketId)
            intMaxSegmentId = mintMaxSegmentId

            For i = 1 To intMaxSegmentId
                strSegment = GetSegmentString(i.ToString)
                If ValidEMSCombination(strExchange, strSegment, strMarket) = "" Then

                    objCol.AddRange(GetInstrumentNameBasedOnSegment(i.ToString, pstrMarketId))
                End If
            Next
            ' ArrayList.ToArray with the String type yields a typed array that CType can cast to
            ' String(); an empty list gives a zero-length array.
            Return CType(objCol.ToArray(GetType(String)), String())

        End Function

        ''' <summary>
        ''' Loads option type codes for an exchange and instrument. For the exchanges in the first
        ''' test, a name starting with an option prefix gets CE and PE, any other named instrument
        ''' gets XX, and no instrument gets XX, CE and PE. The NMCE exchange gets XX only. Any other
        ''' exchange leaves the list empty apart from the optional blank.
        ''' </summary>
        Public Sub FillOptionTypesBasedOnExchange(ByRef pcboOptionType As ComboBox, ByVal pstrExchangeId As String, Optional ByVal pstrInstrumentName As String = "", Optional ByVal pblnFirstValueBlank As Boolean = False, Optional pblnGoverEnableDisable As Boolean = True)

            Dim objOptList As New ArrayList
            pcboOptionType.Items.Clear()
            ' The combo is re-enabled at the start of every call, so a disable left by an earlier
            ' call does not carry over. Only the XX-only paths turn it off again, and only when
            ' pblnGoverEnableDisable is True.
            pcboOptionType.Enabled = True
            If pblnFirstValueBlank = True Then
                objOptList.Add("")
            End If

            ' The exchange ID is compared as text. The USE exchange is resolved from its name
            ' through GetExchangeId, so that part of the test depends on the loaded exchange ID
            ' table.
            If pstrExchangeId = EX_ZALVITRO_VALUE OrElse pstrExchangeId = EX_NSE_VALUE OrElse pstrExchangeId = EX_MCX_VALUE _
            OrElse pstrExchangeId = EX_DGCX_VALUE OrElse pstrExchangeId = EX_NCDEX_VALUE OrElse pstrExchangeId = GetExchangeId(EX_USE) Then

                If Not pstrInstrumentName Is Nothing AndAlso pstrInstrumentName.Length > 0 Then

                    ' The specific prefixes are tested before the bare "OPT" prefix. Only OPTSTK,
                    ' OPTIDX and OPTCUR add "CP" and "PC", and only for ZALVITRO.
                    If pstrInstrumentName.StartsWith("OPTSTK") Then
                        objOptList.Add("CE")
                        objOptList.Add("PE")
                        If pstrExchangeId = EX_ZALVITRO_VALUE Then

                            objOptList.Add("CP")
                            objOptList.Add("PC")

                        End If

                    ElseIf pstrInstrumentName.StartsWith("OPTIDX") Then

                        objOptList.Add("CE")
                        objOptList.Add("PE")

                        If pstrExchangeId = EX_ZALVITRO_VALUE Then
                            objOptList.Add("CP")
                            objOptList.Add("PC")
                        End If
                    ElseIf pstrInstrumentName.StartsWith("OPTCUR") Then

                        objOptList.Add("CE")
                        objOptList.Add("PE")

                        If pstrExchangeId = EX_ZALVITRO_VALUE Then
                            objOptList.Add("CP")
                            objOptList.Add("PC")
                        End If
                    ElseIf pstrInstrumentName.StartsWith("OPTCOM") Then
                        objOptList.Add("CE")
                        objOptList.Add("PE")
                    ElseIf pstrInstrumentName.StartsWith("OPTFUT") Then
                        objOptList.Add("CE")
                        objOptList.Add("PE")

                    ElseIf pstrInstrumentName.StartsWith("OPT") Then
                        objOptList.Add("CE")
                        objOptList.Add("PE")
                    Else
                        ' A named instrument without any OPT prefix offers only XX.
                        objOptList.Add("XX")
                        If pblnGoverEnableDisable Then
                            pcboOptionType.Enabled = False
                        End If
                    End If

                Else  ''select all instruments

                    ' An empty or Nothing instrument name lists XX, CE and PE in that order, and
                    ' the combo stays enabled.
                    objOptList.Add("XX")
                    objOptList.Add("CE")
                    objOptList.Add("PE")
                End If
            ElseIf pstrExchangeId = EX_NMCE_VALUE Then
                objOptList.Add("XX")
                If pblnGoverEnableDisable Then
                    pcboOptionType.Enabled = False
                End If
            End If
            ' The collected codes are added in one call, and the first one is selected when any
            ' exist; with an empty list no selection is made.
            pcboOptionType.Items.AddRange(CType(objOptList.ToArray(GetType(String)), String()))
            If pcboOptionType.Items.Count > 0 Then
                pcboOptionType.SelectedIndex = 0
            End If

        End Sub

        ''' <summary>
        ''' Returns the upper-cased instrument type names that belong to a segment ID given as text;
        ''' IDs not listed return an empty array. Only the futures segment looks at the market. The
        ''' currency market gives just the currency future type, any other market gives the
        ''' interest, index and stock types, and a blank market gives all four.
        ''' </summary>
        Public Shared Function GetInstrumentNameBasedOnSegment(ByVal pstrSegmentId As String, Optional ByVal pstrMarketId As String = "") As String()

            Dim objCol As New ArrayList

            If pstrSegmentId = SGT_FUTURES_VALUE Then

                If pstrMarketId.Trim.Length > 0 Then

                    If pstrMarketId = MKT_CURRENCY_VALUE Then
                        objCol.Add(INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper)
                    Else
                        objCol.Add(INSTRUMENT_TYPE_FUTURE_INT.ToUpper)
                        objCol.Add(INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper)
                        objCol.Add(INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper)
                    End If
                Else
                    objCol.Add(INSTRUMENT_TYPE_FUTURE_INT.ToUpper)
                    objCol.Add(INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper)
                    objCol.Add(INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper)
                    objCol.Add(INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper)
                End If

            ElseIf pstrSegmentId = SGT_OPTIONS_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_OPTION_INDEX.ToUpper)
                objCol.Add(INSTRUMENT_TYPE_OPTION_STOCK.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_CASH_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUTURES_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPTIONS_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUT_BLN_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMM_FUT_BLN.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUT_MET_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMM_FUT_MET.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_FUT_ENR_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMM_FUT_ENR.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPT_BLN_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMM_OPT_BLN.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPT_MET_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMM_OPT_MET.ToUpper)
            ElseIf pstrSegmentId = SGT_COMM_OPT_ENR_VALUE Then
                objCol.Add(INSTRUMENT_TYPE_COMM_OPT_ENR.ToUpper)

            End If

            Return CType(objCol.ToArray(GetType(String)), String())

        End Function

        ''' <summary>
        ''' Maps an instrument type name to a segment ID, or -1 when nothing matches. A Nothing or
        ''' blank instrument counts as equity, but only when the symbol itself is not blank.
        ''' Matching uses the trimmed, upper-cased name, and "COM" is accepted for commodity cash
        ''' alongside the constant.
        ''' </summary>
        Public Shared Function GetSegment(ByVal pstrInstrumentName As String, ByVal pstrSymbol As String) As Integer
            Dim intSgt As Integer = -1
            If pstrInstrumentName Is Nothing Then

                If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
                    intSgt = SGT_EQUITY_VALUE
                End If
            Else

                ' The parameter is ByVal, so trimming and upper-casing it here changes only the
                ' local copy.
                pstrInstrumentName = pstrInstrumentName.Trim.ToUpper

                If pstrInstrumentName.Length = 0 Then
                    If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
                        intSgt = SGT_EQUITY_VALUE
                    End If

                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper OrElse pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper OrElse _
                       pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_INT.ToUpper OrElse pstrInstrumentName = INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper Then
                    intSgt = SGT_FUTURES_VALUE

                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_OPTION_INDEX.ToUpper OrElse pstrInstrumentName = INSTRUMENT_TYPE_OPTION_STOCK.ToUpper Then
                    intSgt = SGT_OPTIONS_VALUE
                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper OrElse pstrInstrumentName = "COM" Then
                    intSgt = SGT_COMM_CASH_VALUE
                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper Then
                    intSgt = SGT_COMM_FUTURES_VALUE
                ElseIf pstrInstrumentName = INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper Then
                    intSgt = SGT_COMM_OPTIONS_VALUE
                End If
            End If
            Return intSgt
        End Function

        ''' <summary>
        ''' Turns the combo's text into the configured exchange ID of the matching name, comparing
        ''' trimmed, upper-cased text. Blank text or text matching no name gives "0", and an
        ''' exception is logged and gives Nothing. Example: the text " all " matches position 0 and
        ''' returns mArrExchangesID(0) as text.
        ''' </summary>
        Public Function GetExchangeId(ByRef pcboExchange As System.Windows.Forms.ComboBox) As String
            Dim loopCount As Integer
            Dim strExchId As String

            Try
                strExchId = CStr(0)
                If pcboExchange.Text.Trim = "" Then
                    Return strExchId
                End If

                For loopCount = 0 To EXCHANGES.Length - 1
                    If EXCHANGES(loopCount).Trim.ToUpper.Equals(pcboExchange.Text.Trim.ToUpper) Then
                        strExchId = CStr(mArrExchangesID(loopCount))
                        Exit For
                    End If
                Next
                Return strExchId


            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try

            Return Nothing

        End Function


        ''' <summary>
        ''' Same lookup for a plain string; a Nothing argument is treated like blank and gives "0".
        ''' </summary>
        Public Function GetExchangeId(ByVal pstrExchange As String) As String
            Dim loopCount As Integer
            Dim strExchId As String

            Try
                strExchId = CStr(0)
                If pstrExchange Is Nothing OrElse pstrExchange.Trim = "" Then
                    Return strExchId
                End If

                For loopCount = 0 To EXCHANGES.Length - 1
                    If EXCHANGES(loopCount).Trim.ToUpper.Equals(pstrExchange.Trim.ToUpper) Then
                        strExchId = CStr(mArrExchangesID(loopCount))
                        Exit For
                    End If
                Next
                Return strExchId


            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the position of the matching market name as text, not a value from the market
        ''' table, because market IDs are positions in MARKETS. "0" means blank, unmatched or the
        ''' All entry itself. Nothing means an exception was logged.
        ''' </summary>
        Public Function GetMarketId(ByRef pcboMarket As System.Windows.Forms.ComboBox) As String

            Dim loopCount As Integer
            Dim strMarketId As String

            Try
                strMarketId = CStr(0)
                If pcboMarket.Text.Trim = "" Then
                    Return strMarketId
                End If

                For loopCount = 0 To MARKETS.Length - 1
                    If MARKETS(loopCount).Trim.ToUpper.Equals(pcboMarket.Text.Trim.ToUpper) Then
                        strMarketId = CStr(loopCount)
                        Exit For
                    End If
                Next
                Return strMarketId


            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try


            Return Nothing


        End Function

        ''' <summary>
        ''' String overload. Only the argument is trimmed here, so a stored name with surrounding
        ''' spaces would not match.
        ''' </summary>
        Public Function GetMarketId(ByVal pstrMarket As String) As String

            Dim loopCount As Integer
            Dim strMarketId As String

            strMarketId = CStr(0)
            If pstrMarket Is Nothing OrElse pstrMarket.Trim = "" Then
                Return strMarketId
            End If

            Try
                For loopCount = 0 To MARKETS.Length - 1
                    If MARKETS(loopCount).ToUpper.Equals(pstrMarket.Trim.ToUpper) Then
                        strMarketId = CStr(loopCount)
                        Exit For
                    End If
                Next
                Return strMarketId

            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the position of the matching segment name as text, following the same rules as
        ''' GetMarketId. The combination validators join these results into their lookup keys.
        ''' </summary>
        Public Function GetSegmentId(ByRef pcboSegment As System.Windows.Forms.ComboBox) As String

            Dim loopCount As Integer
            Dim strSegmentId As String
            strSegmentId = CStr(0)

            Try
                If pcboSegment.Text.Trim = "" Then
                    Return strSegmentId
                End If
                For loopCount = 0 To SEGMENTS.Length - 1
                    If SEGMENTS(loopCount).Trim.ToUpper.Equals(pcboSegment.Text.Trim.ToUpper) Then
                        strSegmentId = CStr(loopCount)
                        Exit For
                    End If
                Next
                Return strSegmentId
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' String overload of the segment lookup. Nothing or blank gives "0", and as in the market
        ''' overload only the argument is trimmed.
        ''' </summary>
        Public Function GetSegmentId(ByVal pstrSegment As String) As String

            Dim loopCount As Integer
            Dim strSegmentId As String
            strSegmentId = CStr(0)
            If pstrSegment Is Nothing OrElse pstrSegment.Trim = "" Then
                Return strSegmentId
            End If
            Try

                For loopCount = 0 To SEGMENTS.Length - 1
                    If SEGMENTS(loopCount).ToUpper.Equals(pstrSegment.Trim.ToUpper) Then
                        strSegmentId = CStr(loopCount)
                        Exit For
                    End If
                Next
                Return strSegmentId
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Turns an exchange ID into its name. It returns "" for Nothing, blank, zero or negative
        ''' values, and for IDs not present in the configured table. A non-numeric ID makes CDbl
        ''' throw; the error is logged and the result is also "".
        ''' </summary>
        Public Function GetExchangeString(ByVal pstrExchangeId As String) As String
            Try
                If Not pstrExchangeId Is Nothing AndAlso pstrExchangeId.Trim.Length > 0 AndAlso CDbl(pstrExchangeId.Trim) > 0 Then
                    If IsValidExchange(pstrExchangeId) Then
                        ' The ID itself is used as the position in EXCHANGES, so the returned name
                        ' belongs to the ID only when configured IDs equal their positions. An ID
                        ' beyond the array ends in the Catch and returns "".
                        Return EXCHANGES(CInt(pstrExchangeId))
                    End If
                End If
                Return ""
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Turns a market ID into its name. IsValidMarket accepts any position from 1 to the end of
        ''' MARKETS, so the name at that position is returned. Blank, zero, negative and non-numeric
        ''' IDs give "".
        ''' </summary>
        Public Function GetMarketString(ByVal pstrMarketId As String) As String
            Try
                If Not pstrMarketId Is Nothing AndAlso pstrMarketId.Trim.Length > 0 AndAlso CDbl(pstrMarketId.Trim) > 0 Then
                    If IsValidMarket(pstrMarketId) Then
                        Return MARKETS(CInt(pstrMarketId))
                    End If
                End If
                Return ""
            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Unlike the exchange and market versions, this skips the validity check: any positive
        ''' numeric ID indexes SEGMENTS directly. An ID past the end raises an error that is logged
        ''' and turned into "". ByRef changes nothing, because the argument is never assigned.
        ''' </summary>
        Public Function GetSegmentString(ByRef pstrSegmentId As String) As String
            Try
                If Not pstrSegmentId Is Nothing AndAlso pstrSegmentId.Trim.Length > 0 AndAlso CDbl(pstrSegmentId.Trim) > 0 Then

                    Return SEGMENTS(CInt(pstrSegmentId))
                End If
                Return ""

            Catch ex As Exception
                Logger.WriteLog(ex.StackTrace)
                Logger.WriteLog(ex.Message)
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Shows in the combo the exchange name for a configured ID. Nothing, blank or zero shows
        ''' the position-0 name. Otherwise the first position whose ID text equals the value
        ''' supplies the name, and an unmatched value also falls back to the position-0 name.
        ''' </summary>
        Public Sub SetExchangeId(ByRef pcboExchange As System.Windows.Forms.ComboBox, ByVal pstrValue As String)

            Dim loopCount As Integer
            Dim strExchangeStr As String = EXCHANGES(0)

            Try
                ' pstrValue.Trim = 0 compares text with an Integer, which Visual Basic does by
                ' converting the text to a number. Non-numeric text throws, the empty Catch
                ' swallows the error, and Finally shows the position-0 name. Exit Sub still passes
                ' through Finally, which sets the same text again.
                If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse pstrValue.Trim = 0 Then
                    pcboExchange.Text = strExchangeStr
                    Exit Sub
                End If
                For loopCount = 0 To mArrExchangesID.Length - 1
                    ' The match is on exact text, so a value such as "01" or one with padding does
                    ' not find ID 1.
                    If pstrValue = mArrExchangesID(loopCount).ToString Then
                        strExchangeStr = EXCHANGES(loopCount)
                        Exit For
                    End If
                Next


            Catch ex As Exception
            Finally
                pcboExchange.Text = strExchangeStr
            End Try


        End Sub

        ''' <summary>
        ''' Shows the market name for a value found in the market table. Each exchange row from 1 is
        ''' scanned over columns 1 to mintMaxMarketId. Exit For leaves only the inner loop, so a
        ''' later row that also holds the value replaces the name found earlier. The name comes from
        ''' the column position.
        ''' </summary>
        Public Sub SetMarketId(ByRef pcboMarket As System.Windows.Forms.ComboBox, ByVal pstrValue As String)

            Dim loopCount As Integer
            Dim i As Integer
            Dim strMarketStr As String = MARKETS(0)

            Try
                If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse pstrValue.Trim = 0 Then
                    pcboMarket.Text = strMarketStr
                    Exit Sub
                End If
                For i = 1 To mArrExchangesID.Length - 1
                    For loopCount = 1 To mintMaxMarketId
                        If mArrMarketsID(i, loopCount).ToString = pstrValue Then
                            strMarketStr = MARKETS(loopCount)
                            Exit For
                        End If
                    Next
                Next


            Catch ex As Exception
            Finally
                ' The text is assigned only when it differs from what the combo already shows.
                If pcboMarket.Text <> strMarketStr Then
                    pcboMarket.Text = strMarketStr
                End If
            End Try


        End Sub

        ''' <summary>
        ''' Shows the segment name at the position equal to the numeric value. A value outside the
        ''' positions, or one with a fraction, leaves the position-0 name. Non-numeric text throws
        ''' inside the loop, and Finally still shows that default.
        ''' </summary>
        Public Sub SetSegmentId(ByRef pcboSegment As System.Windows.Forms.ComboBox, ByVal pstrValue As String)

            Dim loopCount As Integer
            Dim strSegmentStr As String = SEGMENTS(0)

            Try
                If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 OrElse pstrValue.Trim = 0 Then
                    pcboSegment.Text = strSegmentStr
                    Exit Sub
                End If
                For loopCount = 0 To SEGMENTS.Length - 1
                    If CDbl(pstrValue) = loopCount Then
                        strSegmentStr = SEGMENTS(loopCount)
                        Exit For
                    End If
                Next


            Catch ex As Exception
            Finally
                pcboSegment.Text = strSegmentStr
            End Try


        End Sub
#End Region

#Region "Function to check valid combination of Exchange, Segment, Market"
        ''' <summary>
        ''' Returns ""(Emtpy string) if combination of Exchage,Segment and market is valid else returns message
        ''' </summary>
        ''' <param name="pstrExchange"></param>
        ''' <param name="pstrSegment"></param>
        ''' <param name="pstrMarket"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ValidEMSCombination(ByVal pstrExchange As String, ByVal pstrSegment As String, ByVal pstrMarket As String) As String

            ' Each table lists allowed keys made by joining ID texts without separators. The first
            ' holds exchange, market and segment together; the others hold exchange-market,
            ' exchange-segment and market-segment pairs. The exchange part comes from the
            ' configured exchange table, while market and segment parts are name-array positions.
            ' The tables are rebuilt on every call.
            Dim strValidEMS() As String = {"111", "122", "123", "134", "135", "136", "142", "211", "222", "223", "234", "235", "236", "242", "334", "335", "336", _
                                            "434", "435", "436", "534", "535", "536", "542", "634", "635", "636", "742"} 'String array to validate ExchangeId+MarketId+SegmentId
            Dim strValidExMkt() As String = {"11", "12", "13", "14", "19", "21", "22", "23", "24", "33", "43", "53", "54", "63", "74", "16", "110"}  'String array to validate ExchangeId+MarketId
            Dim strValidExSgt() As String = {"11", "12", "13", "14", "15", "16", "22", "23", "34", "35", "36", "44", "45", "46", "52", "54", "55", "56", "64", "65", "66", "72"} 'String array to validate ExchangeId+SegmentId
            Dim strValidSgtMkt() As String = {"11", "22", "23", "34", "35", "36", "42"} 'String array to validate MarketId+SegmentId
            Dim strCheckArrayLoop0 As String   'String to compare against validation array
            Dim i, t As Integer

            ' A field counts as unset when it is "" or exactly "ALL". The test is case-sensitive,
            ' so "All" is treated as a real name and looked up. With at most one field set, the
            ' combination is always accepted.
            If (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                Return ""
            End If

            If (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                Return ""
            End If

            If (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                Return ""
            End If

            If (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
                Return ""
            End If

            ' Exchange and market are set, segment unset: the key is the exchange ID followed by
            ' the market position. Example: IDs "2" and "3" give "23", which the exchange-market
            ' table lists, so "" is returned; "2" and "5" give "25", which it does not, so the
            ' message is returned. An unknown name contributes "0".
            If (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
                'Get ID from ExchangeId+MarketId
                strCheckArrayLoop0 = GetExchangeId(pstrExchange) & GetMarketId(pstrMarket)
                For t = CInt(0) To strValidExMkt.Length - 1
                    If strValidExMkt(t) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Exchange-Market"
            End If

            ' Exchange and segment are set: the key is the exchange ID followed by the segment
            ' position. Example: "1" and "6" give "16", which is listed.
            If (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                'Get ID from ExchangeId+SegmentId
                strCheckArrayLoop0 = GetExchangeId(pstrExchange) & GetSegmentId(pstrSegment)
                For i = CInt(0) To strValidExSgt.Length - 1
                    If strValidExSgt(i) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Exchange-Segment"
            End If

            ' Market and segment are set with no exchange. The key puts the market position first,
            ' so market 4 with segment 2 gives "42", which the market-segment table lists.
            If (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
                'Get ID from MarketId+SegmentId
                strCheckArrayLoop0 = GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
                For i = CInt(0) To strValidSgtMkt.Length - 1
                    If strValidSgtMkt(i) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Market-Segment"
            End If

            'Get ID from ExchangeId+MarketId+SegmentId
            strCheckArrayLoop0 = GetExchangeId(pstrExchange) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
            ' Only the case with all three fields set reaches this point. Example: exchange "1",
            ' market "3" and segment "4" build "134", which is listed, so "" is returned.
            For i = CInt(0) To strValidEMS.Length - 1
                If strValidEMS(i) = strCheckArrayLoop0 Then
                    Return ""
                End If
            Next

            Return "Invalid combination of Exchange-Market-Segment"

        End Function

        ''' <summary>
        ''' Works like ValidEMSCombination, with a category prefix from GetCategory. With a blank
        ''' category, only the cases with at most one other field set are tested, and every other
        ''' blank-category case falls to the end and passes. With a category, each pattern of set
        ''' and unset fields has its own key table. pblnCategoryWise matters only when the category
        ''' is the only field set.
        ''' </summary>
        Public Function ValidCategoryEMSCombination(ByVal pstrCategory As String, ByVal pstrExchange As String, ByVal pstrSegment As String, ByVal pstrMarket As String, Optional ByVal pblnCategoryWise As Boolean = False) As String


            ' Keys join category, exchange, market and segment IDs as text. GetCategory returns ""
            ' for an unrecognised name, so such a category adds nothing in front, and the
            ' remaining IDs are matched as if they formed the whole key.
            Dim strValidCategoryEXMS() As String = {"0100", "1111", "1122", "1123", "1142", "1211", "1222", "1223", "1242", "1742", "1542", "2134", _
                                                      "2234", "2334", "2335", "2336", "2434", "2435", "2436", "2534", "2535", "2536"} 'String array to validate CategoryId+ExchangeId+MarketId+SegmentId

            Dim strValidCategoryandExchangeId() As String = {"01", "02", "03", "04", "05", "06", "07", "08", "11", "12", "17", "15", "21", "22", "23", "24", _
            "25", "26", "28"} 'String array to validate CategoryId+ExchangeId

            Dim strValidCategoryEX() As String = {"010", "111", "112", "114", "121", "122", "124", "174", "154", "213", "223", "233", "243", "253", "263", "283"} 'String array to validate CategoryId+ExchangeId+MarketId

            Dim strValidCategoryEXM() As String = {"010", "111", "112", "113", "122", "123", "172", "152", "234", "235", "236", "244", "245", "246", _
                                                     "254", "255", "256", "264", "265", "266", "282", "283", "285"} 'String array to validate CategoryId+ExchangeId+SegmentId

            Dim strValidCategoryMarketsgt() As String = {"000", "111", "122", "123", "142", "234", "235", "236"} 'String array to validate CategoryId+MarketId+SegmentId

            Dim strValidCategoryMarket() As String = {"00", "11", "12", "14", "23"} 'String array to validate CategoryId+MarketId

            Dim strValidCategorySegment() As String = {"00", "11", "12", "13", "24", "25", "26"} 'String array to validate CategoryId+SegmentId

            Dim strCheckArrayLoop0 As String   'String to compare against validation array
            Dim i, j, k, l, m, u As Integer

            ' Blank category here means the empty string only. "ALL" as category text is not
            ' treated as blank and is looked up through GetCategory.
            If pstrCategory = "" AndAlso (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
                (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                Return ""
            End If

            If pstrCategory = "" AndAlso (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
                (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                Return ""
            End If

            If pstrCategory = "" AndAlso (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
                (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                Return ""
            End If

            If pstrCategory = "" AndAlso (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
                (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
                Return ""
            End If

            If pstrCategory <> "" AndAlso (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
                (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                ' Category alone is accepted unless pblnCategoryWise is True, in which case it is
                ' reported with the category-market-segment message.
                If pblnCategoryWise = False Then
                    Return ""
                Else
                    Return "Invalid combination of Category-Market-Segment"
                End If

            End If

            ' Category and exchange are set. Example: category ID "2" with exchange "3" gives
            ' "23", which is listed.
            If pstrCategory <> "" AndAlso (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
                (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                'Get ID from CategoryId+ExchangeId
                strCheckArrayLoop0 = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange)
                For i = CInt(0) To strValidCategoryandExchangeId.Length - 1
                    If strValidCategoryandExchangeId(i) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Category-Exchange"

            End If


            ' Category and market are set: the key is the category ID followed by the market
            ' position. Example: "1" and "2" give "12", which is listed.
            If pstrCategory <> "" AndAlso (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
                    (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then

                'Get ID from CategoryId+Market
                strCheckArrayLoop0 = GetCategory(pstrCategory.Trim) & GetMarketId(pstrMarket)
                For j = CInt(0) To strValidCategoryMarket.Length - 1
                    If strValidCategoryMarket(j) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Category-Market"
            End If

            If pstrCategory <> "" AndAlso (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso _
            (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                'Get ID from CategoryId+Segment
                strCheckArrayLoop0 = GetCategory(pstrCategory.Trim) & GetSegmentId(pstrSegment)
                For k = CInt(0) To strValidCategorySegment.Length - 1
                    If strValidCategorySegment(k) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Category-Segment"
            End If

            ' Category, exchange and market are checked against strValidCategoryEX. Example: "1",
            ' "1" and "2" give "112", which is listed.
            If pstrCategory <> "" AndAlso (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrSegment = "ALL" OrElse pstrSegment = "") AndAlso _
            (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
                'Get ID from CategoryId+ExchangeId+MarketId
                strCheckArrayLoop0 = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetMarketId(pstrMarket)
                For l = CInt(0) To strValidCategoryEX.Length - 1
                    If strValidCategoryEX(l) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Category-Exchange-Market"
            End If

            ' Category, exchange and segment are checked against strValidCategoryEXM. Example:
            ' "2", "3" and "4" give "234", which is listed.
            If pstrCategory <> "" AndAlso (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
            (pstrMarket = "ALL" OrElse pstrMarket = "") Then
                'Get ID from CategoryId+ExchangeId+SegmentId
                strCheckArrayLoop0 = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetSegmentId(pstrSegment)
                For m = CInt(0) To strValidCategoryEXM.Length - 1
                    If strValidCategoryEXM(m) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Category-Exchange-Segment"
            End If

            ' Category, market and segment are checked against strValidCategoryMarketsgt. Example:
            ' "2", "3" and "4" give "234", which is listed.
            If pstrCategory <> "" AndAlso (pstrExchange = "ALL" OrElse pstrExchange = "") AndAlso (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
             (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
                'Get ID from CategoryId+MarketId+SegmentId
                strCheckArrayLoop0 = GetCategory(pstrCategory.Trim) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
                For u = CInt(0) To strValidCategoryMarketsgt.Length - 1
                    If strValidCategoryMarketsgt(u) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

                Return "Invalid combination of Category-Market-Segment"
            End If
            ' All four are set. A match returns at once. A miss does not return here; it drops to
            ' the final test, which reports the four-part message because the category is not
            ' blank.
            If pstrCategory <> "" AndAlso (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrSegment <> "ALL" AndAlso pstrSegment <> "") AndAlso _
                            (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
                'Get ID from CategoryId+ExchangeId+MarketId+SegmentId
                strCheckArrayLoop0 = GetCategory(pstrCategory.Trim) & GetExchangeId(pstrExchange) & GetMarketId(pstrMarket) & GetSegmentId(pstrSegment)
                For j = CInt(0) To strValidCategoryEXMS.Length - 1
                    If strValidCategoryEXMS(j) = strCheckArrayLoop0 Then
                        Return ""
                    End If
                Next

            End If
            ' Reached when no earlier case returned. With a category this is always a rejection.
            ' With a blank category (two or more other fields set) the combination passes
            ' unchecked.
            If pstrCategory <> "" Then
                Return "Invalid combination of Category-Exchange-Market-Segment"
            Else
                Return ""
            End If

        End Function

        ''' <summary>
        ''' Maps an instrument type to a segment ID, taking the exchange into account for index
        ''' futures and options, then optionally moves the result to its delivery counterpart. A
        ''' Nothing type returns 0 through the final line. An exception shows an error dialog and
        ''' also returns 0.
        ''' </summary>
        Public Shared Function GetSegmentIDBasedonInstrument(ByVal pstrInstrumentType As String, _
                                                    Optional ByVal pstrIntrDelvFlag As String = "N", _
                                                    Optional ByVal pstrExchId As String = "") As Integer

            Dim intSegId As Integer

            Try

                If Not pstrInstrumentType Is Nothing Then


                    ' A blank type yields the literal segment 1, which still passes through the
                    ' delivery mapping below.
                    If pstrInstrumentType.Trim.Length = 0 Then
                        intSegId = 1

                    ElseIf (pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper AndAlso _
                        pstrExchId.Trim = "") OrElse _
                        (pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper AndAlso _
                        pstrExchId.Trim <> "" AndAlso (pstrExchId <> EX_NCDEX_VALUE AndAlso _
                                                       pstrExchId <> EX_MCX_VALUE)) OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_STOCK.ToUpper OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_INT.ToUpper OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_CURRENCY.ToUpper OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_IRD.ToUpper OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_IRC.ToUpper OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_IRT.ToUpper Then

                        ' Index futures land here only when no exchange is given, or when it is
                        ' neither the NCDEX nor the MCX value. With one of those two they fail
                        ' this test and are picked up later as commodity futures. The other future
                        ' types listed here land here on any exchange.
                        intSegId = SGT_FUTURES_VALUE


                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_SLB_FUTURE.ToUpper Then

                        intSegId = SGT_FUTURES_VALUE

                    ElseIf (pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_INDEX.ToUpper AndAlso _
                           pstrExchId.Trim = "") OrElse _
                        (pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_INDEX.ToUpper AndAlso _
                        pstrExchId.Trim <> "" AndAlso (pstrExchId <> EX_NCDEX_VALUE AndAlso _
                                                       pstrExchId <> EX_MCX_VALUE)) OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_STOCK.ToUpper OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_CURRENCY OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_IRT OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_IRD OrElse _
                        pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_IRC OrElse _
                        pstrInstrumentType.Trim.ToUpper = "OPTINT".ToUpper Then

                        intSegId = SGT_OPTIONS_VALUE

                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMMODITY_CASH.ToUpper OrElse _
                            pstrInstrumentType.Trim.ToUpper = "COM" Then

                        intSegId = SGT_COMM_CASH_VALUE

                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMMODITY_FUTURE.ToUpper OrElse _
                            pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_FUTURE_INDEX.ToUpper Then

                        ' Besides commodity futures, this branch catches index futures on the
                        ' NCDEX or MCX exchange, the case the futures branch above excludes.
                        intSegId = SGT_COMM_FUTURES_VALUE
                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMMODITY_OPTION.ToUpper OrElse _
                            pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_MCX_COMMODITY_OPTION.ToUpper OrElse _
                            pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OPTION_INDEX Then

                        ' An index option gets past the options branch only when the exchange is
                        ' the NCDEX or MCX value, which is the case the last comparison here can
                        ' catch.
                        intSegId = SGT_COMM_OPTIONS_VALUE

                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_WDM Then

                        intSegId = SGT_FUTURES_VALUE


                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_OFS Then

                        intSegId = SGT_EQUITY_VALUE


                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_ITP Then

                        intSegId = SGT_EQUITY_VALUE


                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMM_FUT_BLN.ToUpper Then

                        intSegId = SGT_COMM_FUTURES_VALUE

                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMM_FUT_MET.ToUpper Then

                        intSegId = SGT_COMM_FUTURES_VALUE

                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMM_FUT_ENR.ToUpper Then

                        intSegId = SGT_COMM_FUTURES_VALUE

                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMM_OPT_BLN.ToUpper Then

                        intSegId = SGT_COMM_OPTIONS_VALUE

                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMM_OPT_MET.ToUpper Then

                        intSegId = SGT_COMM_OPTIONS_VALUE

                    ElseIf pstrInstrumentType.Trim.ToUpper = INSTRUMENT_TYPE_COMM_OPT_ENR.ToUpper Then

                        intSegId = SGT_COMM_OPTIONS_VALUE

                    Else
                        ' Unrecognised types give 0, which the delivery mapping leaves as 0.
                        intSegId = 0
                    End If

                    ' With the delivery flag exactly "Y", each of the five base segments is
                    ' replaced by its delivery ID, while equity and 0 stay as they are. Example: a
                    ' stock future first gets the futures ID and then the futures delivery ID.
                    If pstrIntrDelvFlag = "Y" Then
                        If intSegId = SGT_FUTURES_VALUE Then

                            intSegId = SGT_FUTURES_DELIVERY_VALUE

                        ElseIf intSegId = SGT_OPTIONS_VALUE Then

                            intSegId = SGT_OPTIONS_DELIVERY_VALUE

                        ElseIf intSegId = SGT_COMM_CASH_VALUE Then

                            intSegId = SGT_COMM_CASH_DELIVERY_VALUE

                        ElseIf intSegId = SGT_COMM_FUTURES_VALUE Then

                            intSegId = SGT_COMM_FUTURES_DELIVERY_VALUE

                        ElseIf intSegId = SGT_COMM_OPTIONS_VALUE Then

                            intSegId = SGT_COMM_OPTIONS_DELIVERY_VALUE

                        End If

                    End If

                    Return intSegId

                End If

            Catch ex As Exception
                MyMessage.Show(ex.Message, "Error in getting Segment id based on Instrument", "", "UtilityEms", CustomDialogIcons.Error)
            End Try

            Return 0

        End Function

        ''' <summary>
        ''' Finds a market for a segment by scanning exchange rows from 1, market columns from 1 to
        ''' mintMaxMarketId, and segment cells. At the first cell holding the segment ID, the
        ''' instrument name may override the market; otherwise that cell's market column is
        ''' returned. -1 means no cell holds the segment. A Nothing, blank or zero segment gives 0.
        ''' </summary>
        Public Function GetMarketIDBasedOnSegmentNInstrumentName(ByVal pstrSegmentId As String, ByVal pstrInstrumentName As String) As Integer

            Dim i, j, k As Integer

            ' pstrSegmentId = 0 and the cell comparison below compare text with Integer, so Visual
            ' Basic converts the text to a number. Non-numeric text throws, and this method has no
            ' handler.
            If pstrSegmentId Is Nothing OrElse pstrSegmentId.Trim.Length = 0 OrElse pstrSegmentId = 0 Then
                Return 0
            End If

            For i = 1 To mArrExchangesID.Length - 1
                For j = 1 To mintMaxMarketId
                    For k = 1 To mintMaxSegmentId
                        If mArrSegmentsID(i, j, k) = pstrSegmentId Then
                            If Not String.IsNullOrWhiteSpace(pstrInstrumentName) Then
                                ' The substring tests run in this order, so a name containing both
                                ' CUR and SLBINS is treated as currency. The overrides apply only
                                ' once some cell holds the segment, and they ignore which cell
                                ' matched.
                                If pstrInstrumentName.Trim.ToUpper.Contains("CUR") OrElse _
                                    pstrInstrumentName.Trim.ToUpper.Contains("IRD") OrElse pstrInstrumentName.Trim.ToUpper.Contains("IRT") Then
                                    Return CInt(Constants.General.MKT_CURRENCY_VALUE)

                                ElseIf pstrInstrumentName.Trim.ToUpper.Contains("SLBINS") Then
                                    Return CInt(Constants.General.MKT_SLB_VALUE)

                                ElseIf pstrInstrumentName.Trim.ToUpper.Contains("WDMINS") Then
                                    Return CInt(Constants.General.MKT_DEBT_VALUE)

                                ElseIf pstrInstrumentName.Trim.ToUpper.Contains("ITPINS") Then
                                    Return CInt(Constants.General.MKT_COMMODITIES_VALUE)

                                End If
                            End If
                            ' Without an override, the column of the first matching cell is
                            ' returned. Rows are scanned before columns, so the lowest exchange
                            ' row that has the segment decides.
                            Return j
                        End If
                    Next
                Next
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Checks if the Exhange Id of the supplied symbol is valid/Active based on profiles
        ''' </summary>
        ''' <param name="pstrExchangeId"></param>
        ''' <returns>True (If Exchange is Valid) / False (Invalid Exchange) </returns>
        ''' <remarks></remarks>
        Public Function IsValidExchange(ByVal pstrExchangeId As String) As Boolean

            ' Returns True when the ID equals a configured exchange ID at position 1 or later;
            ' position 0 is not considered. The comparison converts the text to a number, so "01"
            ' matches 1. Non-numeric text or a missing table ends in the empty Catch and returns
            ' False.
            Dim i As Integer


            Try
                If pstrExchangeId Is Nothing OrElse pstrExchangeId.Trim.Length = 0 Then
                    Return False
                End If


                For i = 1 To mArrExchangesID.Length - 1
                    If mArrExchangesID(i) = pstrExchangeId Then
                        Return True
                    End If
                Next


            Catch
            Finally

            End Try
            Return False

        End Function

        ''' <summary>
        ''' Accepts any ID that is the position of a name in MARKETS from 1 on. GetMarketId returns
        ''' the first position with a given name, so with distinct names this is True for "1" up to
        ''' the last position. The comparison is on text, so "01" is rejected.
        ''' </summary>
        Public Function IsValidMarket(ByVal pstrMarketId As String) As Boolean
            Dim i As Integer

            Try
                If pstrMarketId Is Nothing OrElse pstrMarketId.Trim.Length = 0 Then
                    Return False
                End If


                For i = 1 To MARKETS.Length - 1
                    If GetMarketId(MARKETS(i)) = pstrMarketId Then
                        Return True
                    End If
                Next


            Catch
            Finally

            End Try
            Return False

        End Function


        ''' <summary>
        ''' Same rule for segments: True for the text of any position from 1 to the end of SEGMENTS,
        ''' assuming distinct names; blank or Nothing gives False.
        ''' </summary>
        Public Function IsValidSegment(ByVal pstrSegmentId As String) As Boolean

            Dim i As Integer


            Try
                If pstrSegmentId Is Nothing OrElse pstrSegmentId.Trim.Length = 0 Then
                    Return False
                End If


                For i = 1 To SEGMENTS.Length - 1
                    If GetSegmentId(Segment(i)) = pstrSegmentId Then
                        Return True
                    End If
                Next


            Catch
            Finally

            End Try
            Return False


        End Function

#End Region


#Region "Functions which works same as Old Combos but Relies on RAM EMS combos"
        ''' <summary>
        ''' Counterpart of OnExchangesChangedNEW that leans on the validators. No ALL entry is added
        ''' to the market combo, and the scan without an exchange runs over all name-array positions
        ''' for rows and columns. With a category, markets are filtered by
        ''' ValidCategoryEMSCombination, and segments are checked only under markets that pass. With
        ''' a specific exchange the category is ignored.
        ''' </summary>
        Public Sub OnExchangesChanged(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, Optional ByRef pcboSegment As ComboBox = Nothing, Optional ByVal pblnAllFlag As Boolean = True, Optional ByRef pobjCategory As ComboBox = Nothing, Optional ByVal pblnShowDelivery As Boolean = False)
            Dim intExchID_ As Integer
            Dim strExchID_ As String
            Dim i As Integer
            Dim j, k, l, m, n, o, p, q, r, s, t As Integer
            strExchID_ = GetExchangeId(pcboExchange)
            pcboMarket.Items.Clear()
            pcboMarket.Text = ""
            If Not pcboSegment Is Nothing Then
                pcboSegment.Items.Clear()
                pcboSegment.Text = ""
            End If

            If strExchID_ = "" OrElse strExchID_ = "0" Then
                For i = 0 To EXCHANGES.Length - 1
                    For j = 0 To MARKETS.Length - 1
                        If pobjCategory IsNot Nothing AndAlso (pobjCategory.Text <> "" AndAlso pobjCategory.Text <> "ALL") Then
                            ' The market text given to the validator is the name at the cell's
                            ' stored position. A zero cell therefore checks "All", which the
                            ' validator treats as a real name because it is not upper-case "ALL".
                            If ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text, "", MARKETS(mArrMarketsID(i, j))) = "" Then

                                'Add Market
                                If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(i, j))) Then

                                    If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                        pcboMarket.Items.Add(MARKETS(mArrMarketsID(i, j)))
                                    Else
                                        If mArrMarketsID(i, j) > 0 Then
                                            pcboMarket.Items.Add(MARKETS(mArrMarketsID(i, j)))
                                        End If
                                    End If
                                End If

                                'Segment
                                If Not pcboSegment Is Nothing Then
                                    For k = 0 To SEGMENTS.Length - 1
                                        If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                                        If ValidCategoryEMSCombination(pobjCategory.Text, pcboExchange.Text, SEGMENTS(mArrSegmentsID(i, j, k)), MARKETS(mArrMarketsID(i, j))) = "" Then

                                            'Add Segment for Equity, Futures, Options, Commodity
                                            If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(i, j, k))) Then

                                                If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, j, k)))
                                                Else
                                                    If mArrSegmentsID(i, j, k) > 0 Then
                                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, j, k)))
                                                    End If

                                                End If

                                            End If

                                        End If
                                    Next
                                End If
                            End If


                        Else
                            'Add Market
                            If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(i, j))) Then

                                If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                    pcboMarket.Items.Add(MARKETS(mArrMarketsID(i, j)))
                                Else
                                    If mArrMarketsID(i, j) > 0 Then
                                        pcboMarket.Items.Add(MARKETS(mArrMarketsID(i, j)))
                                    End If
                                End If
                            End If

                            'Segment

                            If Not pcboSegment Is Nothing Then
                                For k = 0 To SEGMENTS.Length - 1
                                    If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                                    'Add Segment 
                                    If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(i, j, k))) Then

                                        If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, j, k)))
                                        Else
                                            If mArrSegmentsID(i, j, k) > 0 Then
                                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, j, k)))
                                            End If


                                        End If
                                    End If
                                Next
                            End If

                        End If

                    Next


                Next
            Else
                ' A specific exchange was chosen: all market and segment cells of its row are
                ' offered under the delivery and All filters, without any category test.
                intExchID_ = CInt(strExchID_)

                For j = 0 To MARKETS.Length - 1

                    'Add Market
                    If Not pcboMarket.Items.Contains(MARKETS(mArrMarketsID(intExchID_, j))) Then

                        If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                            pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchID_, j)))
                        Else
                            If mArrMarketsID(intExchID_, j) > 0 Then
                                pcboMarket.Items.Add(MARKETS(mArrMarketsID(intExchID_, j)))
                            End If

                        End If

                    End If


                    'Add Segment
                    If Not pcboSegment Is Nothing Then

                        For k = 0 To SEGMENTS.Length - 1

                            If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                            If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchID_, j, k))) Then
                                If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID_, j, k)))

                                Else
                                    If mArrSegmentsID(intExchID_, j, k) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID_, j, k)))

                                    End If
                                End If
                            End If

                        Next

                    End If

                Next


            End If

        End Sub

        ''' <summary>
        ''' Counterpart of OnMarketChangedNEW with the same four cases and the same one-time use of
        ''' pblnAllFlag. Here the exchange-only and market-only cases loop over the lengths of the
        ''' name arrays instead of the combos' item counts.
        ''' </summary>
        Public Sub OnMarketChanged(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcboSegment As ComboBox, Optional ByVal pblnAllFlag As Boolean = True, Optional ByVal pcboCategory As ComboBox = Nothing, Optional ByVal pblnShowDelivery As Boolean = False)
            Dim strExchID_ As String
            Dim strMarketID_ As String
            Dim intExchID_ As Integer
            Dim intMarketID_ As Integer
            Dim i As Integer
            Dim j, k, l, m, n, u As Integer
            pcboSegment.Items.Clear()
            strExchID_ = GetExchangeId(pcboExchange)
            If strExchID_.Trim = "" Then
                intExchID_ = 0
            Else
                intExchID_ = CInt(strExchID_)
            End If
            strMarketID_ = GetMarketId(pcboMarket)
            If strMarketID_.Trim = "" Then
                intMarketID_ = 0
            Else
                intMarketID_ = CInt(strMarketID_)
            End If
            If intMarketID_ = 0 AndAlso intExchID_ = 0 Then
                If pcboCategory IsNot Nothing Then
                    For j = 0 To SEGMENTS.Length - 1
                        If ValidCategoryEMSCombination(pcboCategory.Text, "", SEGMENTS(j), "") = "" Then
                            If IS_DeliverySegment(j) = True AndAlso pblnShowDelivery = False Then Continue For
                            pcboSegment.Items.Add(Segment(j))
                        End If
                    Next
                Else
                    'No category is provided
                    FillSegmentCombo(pcboSegment, pblnAllFlag, pblnShowDelivery)
                End If
            ElseIf intMarketID_ = 0 AndAlso intExchID_ <> 0 Then
                ' The market loop bound is MARKETS.Length - 1, so the segment table's market
                ' dimension must be at least that long for the chosen exchange row.
                For i = 0 To MARKETS.Length - 1
                    For j = 0 To SEGMENTS.Length - 1
                        If IS_DeliverySegment(j) = True AndAlso pblnShowDelivery = False Then Continue For

                        'Add Segment
                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchID_, i, j))) Then
                            If (pcboCategory IsNot Nothing) AndAlso (pcboCategory.Text <> "" AndAlso pcboCategory.Text <> "ALL") Then
                                If pblnAllFlag Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating

                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID_, i, j)))
                                    pblnAllFlag = False
                                Else
                                    If ValidCategoryEMSCombination(pcboCategory.Text, pcboExchange.Text, SEGMENTS(mArrSegmentsID(intExchID_, i, j)), pcboMarket.Text) = "" AndAlso _
                                        mArrSegmentsID(intExchID_, i, j) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID_, i, j)))
                                    End If
                                End If
                            Else
                                If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating

                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID_, i, j)))
                                    pblnAllFlag = False
                                Else
                                    If mArrSegmentsID(intExchID_, i, j) > 0 Then
                                        pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID_, i, j)))
                                    End If
                                End If
                            End If
                        End If

                    Next
                Next


            ElseIf intMarketID_ <> 0 AndAlso intExchID_ = 0 Then
                ' The exchange loop bound is the length of the name array, so the segment table
                ' needs a row for every exchange name position.
                For i = 0 To EXCHANGES.Length - 1
                    For j = 0 To SEGMENTS.Length - 1
                        If IS_DeliverySegment(j) = True AndAlso pblnShowDelivery = False Then Continue For

                        If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(i, intMarketID_, j))) Then

                            If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating

                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, intMarketID_, j)))
                                pblnAllFlag = False
                            Else
                                If mArrSegmentsID(i, intMarketID_, j) > 0 Then
                                    pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(i, intMarketID_, j)))
                                End If
                            End If

                        End If


                    Next

                Next

            Else
                For k = 0 To SEGMENTS.Length - 1
                    If IS_DeliverySegment(k) = True AndAlso pblnShowDelivery = False Then Continue For

                    If Not pcboSegment.Items.Contains(SEGMENTS(mArrSegmentsID(intExchID_, intMarketID_, k))) Then

                        If pblnAllFlag = True Then    ''if required true means now allflag we want compulsary so repopulating and making it false for not repopulating

                            pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID_, intMarketID_, k)))
                            pblnAllFlag = False
                        Else
                            If mArrSegmentsID(intExchID_, intMarketID_, k) > 0 Then
                                pcboSegment.Items.Add(SEGMENTS(mArrSegmentsID(intExchID_, intMarketID_, k)))
                            End If
                        End If

                    End If
                Next

            End If
        End Sub

        ''' <summary>
        ''' Unlike OnCategoryChangedNEW, this clears the exchange and market combos first and walks
        ''' the name arrays by position. The result therefore depends only on the category and the
        ''' tables, not on what the combos held before.
        ''' </summary>
        Public Sub OnCategoryChanged(ByRef pcboCategory As ComboBox, ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcbosegment As ComboBox, Optional ByVal pblnShowDelivery As Boolean = False)
            Dim i_, j_, k_, l_ As Integer
            Dim strCategory_ As String
            strCategory_ = pcboCategory.Text
            pcboExchange.Items.Clear()
            pcboMarket.Items.Clear()
            If Not pcbosegment Is Nothing Then
                pcbosegment.Items.Clear()
            End If
            '""""""""""""Add Exchanges and market"""""""""""""""
            For i_ = 0 To Exchange.Length - 1
                ' Position 0 is "All", which the validator does not treat as blank, so it is
                ' looked up like any other exchange name. Each exchange that passes has its
                ' markets checked, and each newly added market has its segments checked.
                If ValidCategoryEMSCombination(strCategory_, Exchange(i_), "", "") = "" Then
                    If Not pcboExchange.Items.Contains(Exchange(i_)) Then
                        pcboExchange.Items.Add(Exchange(i_))

                        '"""""Add Market"""""""
                        For j_ = 0 To MARKETS.Length - 1
                            If ValidCategoryEMSCombination(strCategory_, Exchange(i_), "", Market(j_)) = "" Then
                                If Not pcboMarket.Items.Contains(MARKETS(j_)) Then
                                    pcboMarket.Items.Add(Market(j_))

                                    '""""Add Segment""""""
                                    For k_ = 0 To SEGMENTS.Length - 1
                                        If IS_DeliverySegment(k_) = True AndAlso pblnShowDelivery = False Then Continue For

                                        If ValidCategoryEMSCombination(strCategory_, EXCHANGES(i_), SEGMENTS(k_), Market(j_)) = "" Then
                                            If pcbosegment IsNot Nothing AndAlso Not pcbosegment.Items.Contains(Segment(k_)) Then
                                                pcbosegment.Items.Add(Segment(k_))
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next

                    End If
                End If
            Next
        End Sub

#End Region


        ''' <summary>
        ''' Records the fit-to-column choice and clears the fit-to-header flag, so the two are never
        ''' both set through these methods.
        ''' </summary>
        Public Sub clientMarginFitColumn(ByVal blnFitToColumn As Boolean)
            UtilityblnfitColumn = blnFitToColumn
            UtilityblnfitHeader = False

        End Sub

        ''' <summary>
        ''' return an array of ValidExchanges.By default returns All Exchange ids
        ''' </summary>
        ''' <param name="pblnAll">True-Returns all Exchnage Ids.False-Returns Valid Exchanges</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetValidExchanges(Optional ByVal pblnAll As Boolean = True) As String()

            Try
                ' The array has one slot more than the ID table, because Visual Basic's Dim takes
                ' an upper bound. With pblnAll, slot 0 is "All" and exchange j goes to slot j;
                ' without it, exchange j goes to slot j - 1. Example: an ID table of length 4
                ' gives slots 0 to 4; without All the names use slots 0 to 2, and slots 3 and 4
                ' stay Nothing. Inactive exchanges also leave Nothing gaps.
                Dim strExchanges(mArrExchangesID.Length) As String
                Dim i As Integer, j As Integer
                If Not pblnAll Then '<> TO INCLUDE ALL OPTION
                    i = 1
                Else
                    i = 0
                    strExchanges(0) = "All"

                End If

                For j = 1 To mArrExchangesID.Length - 1
                    If mArrExchangesID(j) <> 0 Then
                        strExchanges(j - i) = Exchange(j)
                    End If
                Next
                Return strExchanges
            Catch
            End Try

            Return Nothing
        End Function

        Public Function GetValidExchanges(ByVal pintMarketId As Integer) As String()

            Try

                Dim strExchanges As ArrayList = New ArrayList
                Dim i As Integer, j As Integer, k As Integer

                For j = 1 To mArrExchangesID.Length - 1
                    ' The market ID indexes the columns directly. An ID beyond the table raises an
                    ' error that the empty Catch swallows, and the method returns Nothing.
                    If mArrMarketsID(j, pintMarketId) <> 0 Then
                        strExchanges.Add(GetExchangeString(mArrExchangesID(j).ToString))
                    End If
                Next

                ' Dim with Count - 1 gives exactly Count slots, and with no matches it makes an
                ' empty array. IDs that IsValidExchange rejects come through as empty strings.
                Dim outArray(strExchanges.Count - 1) As String

                For k = 0 To strExchanges.Count - 1
                    outArray(k) = CStr(strExchanges(k))
                Next

                Return outArray
            Catch
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' return an array of ValidMarkets.By default returns All market ids
        ''' </summary>
        ''' <param name="pblnAll">True-Returns all Market Ids.False-Returns Valid Market</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetValidMarkets(Optional ByVal pblnAll As Boolean = True) As String()

            Try
                ' Slots run from 0 to mintMaxMarketId. Each market column k found on any exchange
                ' is written once, guarded by the hashtable: to slot k when All is first, or to
                ' slot k - 1 without it. Example: with mintMaxMarketId 3 and all markets present,
                ' pblnAll gives All plus three names; without it the names fill slots 0 to 2 and
                ' slot 3 stays Nothing.
                Dim strMarkets(mintMaxMarketId) As String
                Dim objHash As New Hashtable()
                Dim i As Integer, j As Integer, k As Integer
                If Not pblnAll Then '<> TO INCLUDE ALL OPTION
                    j = 1
                Else
                    j = 0
                    strMarkets(0) = "All"
                End If

                For i = 1 To mArrExchangesID.Length - 1
                    For k = 1 To mintMaxMarketId
                        If mArrMarketsID(i, k) <> 0 Then
                            If Not objHash.Contains(Market(k)) Then
                                objHash.Add(Market(k), Market(k))
                                strMarkets(k - j) = Market(k)
                            End If

                        End If
                    Next
                Next
                Return strMarkets
            Catch
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' return an array of ValidSegments.By default returns All Segment Ids
        ''' </summary>
        ''' <param name="pblnAll">True-Returns all Segment Ids.False-Returns Valid Segment</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetValidSegments(Optional ByVal pblnAll As Boolean = True) As String()

            Try
                ' Built like GetValidMarkets over segment positions 1 to mintMaxSegmentId, taken
                ' from any exchange and market cell. Delivery segments are not filtered out here,
                ' and missing segments leave Nothing slots.
                Dim strSegments(mintMaxSegmentId) As String
                Dim objHash As New Hashtable()
                Dim i As Integer, j As Integer, k As Integer, l As Integer
                If Not pblnAll Then '<> TO INCLUDE ALL OPTION
                    j = 1
                Else
                    j = 0
                    strSegments(0) = "All"
                End If

                For i = 1 To mArrExchangesID.Length - 1
                    For k = 1 To mintMaxMarketId
                        For l = 1 To mintMaxSegmentId
                            If mArrSegmentsID(i, k, l) <> 0 Then
                                If Not objHash.Contains(Segment(l)) Then
                                    objHash.Add(Segment(l), Segment(l))
                                    strSegments(l - j) = Segment(l)
                                End If

                            End If
                        Next
                    Next
                Next
                Return strSegments
            Catch
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Maps a category name to its value constant by comparing trimmed, upper-cased text with
        ''' the three known names; Nothing or any other text gives "". Callers put the result in
        ''' front of their validation keys, and OnExchangesChangedNEW converts it with CInt to index
        ''' the category table.
        ''' </summary>
        Public Function GetCategory(ByVal pstrCategory As String) As String

            GetCategory = ""

            If pstrCategory Is Nothing Then
                Return GetCategory


            End If

            If pstrCategory.Trim.ToUpper = CTGRY_SECURITIES.ToUpper Then
                GetCategory = CTGRY_SECURITIES_VALUE

            ElseIf pstrCategory.Trim.ToUpper = CTGRY_COMMODITIES.ToUpper Then
                GetCategory = CTGRY_COMMODITIES_VALUE

            ElseIf pstrCategory.Trim.ToUpper = CTGRY_All.ToUpper Then
                GetCategory = CTGRY_All_VALUE
            End If


        End Function

        ''' <summary>
        ''' Records the fit-to-header choice and clears the fit-to-column flag, the mirror of
        ''' clientMarginFitColumn.
        ''' </summary>
        Public Sub clientMarginFitHeader(ByVal blnFitToHeader As Boolean)
            UtilityblnfitHeader = blnFitToHeader
            UtilityblnfitColumn = False

        End Sub

        ''' <summary>
        ''' Sets the fit-all-columns flag and clears the fit-all-headers flag, so the second pair of
        ''' grid flags stays exclusive.
        ''' </summary>
        Public Sub FitColumnAll(ByVal blnFitToColumnAll As Boolean)
            UtilityblnfitColumnAll = blnFitToColumnAll
            UtilityblnfitHeaderAll = False

        End Sub

        ''' <summary>
        ''' Sets the fit-all-headers flag and clears the fit-all-columns flag, the mirror of
        ''' FitColumnAll.
        ''' </summary>
        Public Sub FitHeaderAll(ByVal blnFitToHeaderAll As Boolean)
            UtilityblnfitHeaderAll = blnFitToHeaderAll
            UtilityblnfitColumnAll = False

        End Sub

    End Class

End Namespace
