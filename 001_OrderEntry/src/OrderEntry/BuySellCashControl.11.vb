' Implements part of the cash buy/sell order-entry control: the mode and state enums, the event
' delegates, a snapshot structure of an order's editable fields, market-by-price open/close
' messaging, and the brokerage preview. SendOpenMessage builds a token^exchange^market key from
' mobjOrderEntry and sends an OPENMBP or CLOSEMBP socket message, using mstrKey and mbIsOpen to
' skip repeats. The brokerage button validates the order and fills a zero or blank price through
' GetPrice. It then shows the shared gfrmBrokerageDetails form and blocks further clicks for three
' seconds with a timer that EnableBtnBrokerage stops and clears.
#Region "Imports"

Imports System.Windows.Forms
Imports GUI.Office2007Renderer
Imports System.Text
Imports System.ComponentModel
Imports Sharedprovider
Imports System.Drawing
Imports V2SharedScreens
Imports System.Threading
Imports GUI
Imports System.IO.IsolatedStorage
Imports System.Math
Imports InP
Imports CommonDialog
Imports Utilities
Imports Brokerage.Brokerage
Imports DotNetHTTPRequestHelper
Imports Infrastructure

#End Region 'Imports

Namespace OrderEntry
    Partial Public Class BuySellCashControl
        Inherits BuySellControlBase
        Implements IBuySellControl

#Region " Declarations "

#Region "Attributes "

        ' Implementation of Brokerage Functionality

#End Region 'Attributes

#Region "Enums "

        Public Enum MODES
            None = 0
            Add = 1
            Edit = 2
            Arbitrage = 3
        End Enum

        ''' <summary>
        ''' btnBrokerage_Click checks for ValidationRequired to decide whether control values must
        ''' be copied into the order before brokerage validation runs.
        ''' </summary>
        Public Enum ORDER_ENTRY_STATE
            ValidationRequired = 1
            SendForConfirmation = 2
        End Enum

#End Region 'Enums

#Region "Events "

        ''' <summary>
        ''' Signature of the event used for sending the Return Values 
        ''' </summary>        
        Public Delegate Sub ReturnOrderValuesEventHandler(ByVal pstrValues() As String)

        ''' <summary>
        ''' Signature of the event used to save the Arbitrage Order.
        ''' </summary>        
        Public Delegate Sub SaveArbitrageOrderEventHandler(ByVal KeyPressed As Keys)

        ''' <summary>
        ''' Signature of the event used to set the focus to the Order Book.
        ''' </summary>        
        Public Delegate Sub SetFocusToOrderBookEventHandler()

        Public Delegate Sub IVRS_UserChangedEventHandler(ByVal pstrUserLoginID As String)

#Region "Search"
        Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
#End Region
#End Region 'Events

        ''' <summary> params that map to the columns on the order entry screen </summary>
        Private Enum Parameters
            ''' <summary>
            ''' Members take the default values 0 through 15 in declaration order, so each member's
            ''' value equals its position in this list.
            ''' </summary>
            BuySellIndicator
            Exchange
            Symbol
            Series
            Volume
            DisclosedVolume
            Price
            TriggerPrice
            BackOfficeId
            OrderRetentionStatus
            BookType
            InstitutionalClient
            Delivery
            ImmediateOrCancel
            BlockDeal
            Size
        End Enum

#End Region 'Declarations

        ''' <summary>
        ''' Holds the details of Changed Cash Order
        ''' </summary>
        Public Structure ChangedOrderDetails

            ''' <summary>
            ''' Copies seven fields from the order and stores them as strings; when pobjOrderEntry
            ''' is Nothing, every field keeps the structure default of Nothing.
            ''' </summary>
            Public Sub New(ByVal pobjOrderEntry As CashOrderEntry)
                If pobjOrderEntry IsNot Nothing Then
                    lstrVolume = pobjOrderEntry.Volume
                    lstrPrice = pobjOrderEntry.Price
                    lstrBookType = pobjOrderEntry.BookType
                    lstrDisclosedVolume = pobjOrderEntry.DisclosedVolume
                    lstrTriggerPrice = pobjOrderEntry.TriggerPrice
                    lstrDelivery = pobjOrderEntry.Delivery
                    lstrMode = pobjOrderEntry.Mode
                End If
            End Sub

            Public ReadOnly Property Volume() As String
                Get
                    Return lstrVolume
                End Get
            End Property

            Public ReadOnly Property Price() As String
                Get
                    Return lstrPrice
                End Get
            End Property

            ''' <summary>
            ''' OrderType returns the stored BookType value; the structure has no separate
            ''' order-type field.
            ''' </summary>
            Public ReadOnly Property OrderType() As String
                Get
                    Return lstrBookType
                End Get
            End Property

            Public ReadOnly Property DisclosedVolume() As String
                Get
                    Return lstrDisclosedVolume
                End Get
            End Property

            Public ReadOnly Property TriggerPrice() As String
                Get
                    Return lstrTriggerPrice
                End Get
            End Property

            Public ReadOnly Property Delivery() As String
                Get
                    Return lstrDelivery
                End Get
            End Property

            Public ReadOnly Property Mode() As String
                Get
                    Return lstrMode
                End Get
            End Property

            ''' <summary>
            ''' These fields are assigned only in the constructor, so a snapshot stays fixed and
            ''' does not follow later changes to the order it was taken from.
            ''' </summary>
            Private lstrVolume As String
            Private lstrPrice As String
            Private lstrBookType As String
            Private lstrDisclosedVolume As String
            Private lstrTriggerPrice As String
            Private lstrDelivery As String
            Private lstrMode As String
        End Structure

        ''' <summary>
        ''' Sends a market-by-price subscribe (bIsOpen True) or unsubscribe (False) for the order's
        ''' current instrument, for example token 22, exchange 1, market 2 gives key "22^1^2" and
        ''' message "OPENMBP|&lt;user id&gt;|&lt;login key&gt;|22^1^2~".
        ''' </summary>
        Private Sub SendOpenMessage(Optional ByVal bIsOpen As Boolean = True)

            Dim lstrCurrentKey As String
            Dim msg As System.Text.StringBuilder
            lstrCurrentKey = mobjOrderEntry.Token & "^" & mobjOrderEntry.ExchangeID & "^" & mobjOrderEntry.MarketID
            ' Skips the send when both the key and the open/close request match the last call, so
            ' repeated calls for the same instrument send nothing; the key and flag are stored
            ' before sending.
            If mstrKey = lstrCurrentKey AndAlso mbIsOpen = bIsOpen Then Exit Sub
            mstrKey = lstrCurrentKey
            mbIsOpen = bIsOpen
            msg = New System.Text.StringBuilder
            ' The key always contains the two caret separators, so this check passes even when
            ' token or IDs are empty, and a trailing "~" is always appended.
            If Not String.IsNullOrWhiteSpace(mstrKey) Then
                msg.Append(mstrKey)
                msg.Append("~")
            End If

            If bIsOpen Then
                If Not String.IsNullOrWhiteSpace(msg.ToString()) Then
                    Dim strMsgFinal As String
                    strMsgFinal = "OPENMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & msg.ToString()
                    SendMessagesOverSocket(strMsgFinal)
                End If
            Else
                ' Close requests use the same layout as open requests, differing only in the
                ' CLOSEMBP prefix.
                If Not String.IsNullOrWhiteSpace(msg.ToString()) Then
                    Dim strMsgFinal As String
                    strMsgFinal = "CLOSEMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & msg.ToString()
                    SendMessagesOverSocket(strMsgFinal)
                End If
            End If

        End Sub

#Region "Brokerage"
#Region " Event Procedures "

        Private Sub btnBrokerage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrokerage.Click

            Dim lstrBrokerage As String
            Dim lstrErrorMessage As String = String.Empty
            ' When the order is still awaiting validation, values are first copied from the screen
            ' controls so that brokerage validation sees what the user typed.
            If mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then
                SetValuesFromControl()
            End If

            ' On validation failure the text returned in lstrErrorMessage is shown as a warning,
            ' and no brokerage is computed or displayed.
            If Not mobjOrderEntry.ValidateOrderForBrokerage(lstrErrorMessage) Then
                MyMessage.Show(lstrErrorMessage, gstrMyTitle, gstrMyTitle, CustomDialogIcons.Warning)
                Exit Sub
            End If

            'Price should not be zero or blank
            If ((txtPrice.Text = "0" OrElse txtPrice.Text = "0.00") OrElse txtPrice.Text = "") OrElse txtPrice.Text.Trim = "/" Then
                ' A price of "0", "0.00", blank or "/" is replaced with a market price; the test
                ' reads txtPrice, while GetPrice writes only to mobjOrderEntry.Price, so the text
                ' box is not changed here.
                GetPrice()
            End If

            ' The brokerage text is computed once, after any price fill, and handed to whichever
            ' form instance is shown.
            lstrBrokerage = mobjOrderEntry.GetBrokerageDetails()
            ' An existing brokerage form is reused; in MDI mode its owner is set only when none is
            ' assigned, and SetFormDetails runs before the new message is set.
            If gfrmBrokerageDetails IsNot Nothing Then

                If gblnMDIChild Then
                    If gfrmBrokerageDetails.Owner Is Nothing Then
                        gfrmBrokerageDetails.Owner = gfrmMDIMain

                    End If
                End If
                gfrmBrokerageDetails.SetFormDetails()
                gfrmBrokerageDetails.lstrMessage = lstrBrokerage
                gfrmBrokerageDetails.Show()
                gfrmBrokerageDetails.BringToFront()

            Else
                ' A wait cursor covers form creation; exceptions from setting the message or
                ' showing the form are swallowed, so the cursor reset below still runs.
                Me.Cursor = Cursors.WaitCursor
                gfrmBrokerageDetails = New frmBrokerageDetails()

                If gblnMDIChild Then
                    If gfrmBrokerageDetails.Owner Is Nothing Then
                        gfrmBrokerageDetails.Owner = gfrmMDIMain
                    End If
                End If
                gfrmBrokerageDetails.SetFormDetails()
                Try
                    gfrmBrokerageDetails.lstrMessage = lstrBrokerage
                    gfrmBrokerageDetails.Show()
                Catch ex As Exception

                End Try

                gfrmBrokerageDetails.Focus()

                Me.Cursor = Cursors.Default
            End If
            ' Only one timer exists at a time: the button is disabled for 3000 ms, and later
            ' clicks during that window cannot reach here because the button is disabled.
            If lobjTimer Is Nothing Then
                btnBrokerage.Enabled = False
                lobjTimer = New System.Windows.Forms.Timer()
                lobjTimer.Interval = 3000
                lobjTimer.Start()
                AddHandler lobjTimer.Tick, AddressOf EnableBtnBrokerage
            End If
        End Sub

        ''' <summary>
        ''' Timer Tick handler that re-enables the button, then stops, disposes and clears lobjTimer
        ''' so that the next click creates a fresh timer.
        ''' </summary>
        Private Sub EnableBtnBrokerage(ByVal sender As System.Object, ByVal e As System.EventArgs)
            btnBrokerage.Enabled = True
            If Not lobjTimer Is Nothing Then
                lobjTimer.Stop()
                lobjTimer.Dispose()
                lobjTimer = Nothing
            End If
        End Sub


        ''' <summary>
        ''' Fills mobjOrderEntry.Price from cached market data, taking the first positive value in a
        ''' side-dependent order: buy tries ask, bid, last traded price, then close; sell tries bid,
        ''' ask, last traded price, then close. For example, a buy with ask 0 and bid 101.5 sets
        ''' Price to 101.5. Each source is queried twice, once to test and once to read.
        ''' </summary>
        Public Sub GetPrice()

            ' Starts at 0.0, so if no source returns a positive value the order price is set to
            ' zero.
            Dim lcount As Double = Double.Parse("0", System.Globalization.CultureInfo.InvariantCulture)

            Try
                ' The comparison is against the upper-cased BUY constant, so any other indicator
                ' value takes the sell-side order.
                If mobjOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                    ''Get ask price
                    If gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                        lcount = gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                    Else
                        ''Get bid price
                        If gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                            lcount = gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        Else
                            ''Get ltp
                            If gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                lcount = gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                            Else
                                ''get close price 
                                If gfrmMDIMain.GetClosePriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                    lcount = gfrmMDIMain.GetClosePriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                                End If
                            End If
                        End If
                    End If
                    ' The price is assigned even when every source returned zero or less, which
                    ' overwrites any previous order price with 0.
                    mobjOrderEntry.Price = lcount
                Else
                    ''Get bid price
                    If gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                        lcount = gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                    Else
                        ''Get ask price
                        If gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                            lcount = gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        Else
                            ''Get ltp
                            If gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                lcount = gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                            Else
                                ''get close price 
                                If gfrmMDIMain.GetClosePriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                    lcount = gfrmMDIMain.GetClosePriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                                End If
                            End If
                        End If
                    End If
                    mobjOrderEntry.Price = lcount
                End If


            Catch ex As Exception
                ' Any exception is logged, and Price keeps whatever value it had before the call,
                ' because assignment happens only at the end of each branch.
                Logger.WriteLog("Error in GetPrice of BuySellCashControl " & ex.Message.ToString())
            End Try

        End Sub
#End Region
#End Region

    End Class 'BuySellCashControl

End Namespace 'OrderEntry
