' Turns portfolio list-view rows into order data and sends single orders to the server as
' name/value arrays. getListviewValues walks the sorted rows and builds comma-delimited order
' text, while PlaceOrder pairs GetNames with GetValues, both indexed by FNOBuySellParameters, and
' posts them to URL_ADD_ORDER. When the server reports an error, the order text and the error
' message are written to a stamped file in the application base folder, and mstrFileName keeps
' that path on the form across calls. Pressing Enter in the quantity box reuses the calculate
' button's handler.
Option Strict Off
Option Explicit On

Imports Constants
Imports Constants.General
Imports Constants.FieldDelimeters
Imports System.IO
Imports Constants.OrderConstants
Imports Constants.OrderBean
Imports Constants.ProcessType
Imports Constants.FileVersion

Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

#Region "enums"
    ''' <summary>
    ''' Each member's ordinal is the slot used in both the names array and the values array, so the
    ''' two line up by position and reordering members shifts every slot. NO_OF_PARAMETERS is 33,
    ''' one past Name.
    ''' </summary>
    Public Enum FNOBuySellParameters As Integer
        Token
        NseToken
        Destination
        Market
        InstrumentType
        Symbol
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        GoodTillDate
        VolumeRemaining
        BuySellIndicator
        UserId
        LoginId
        BackOfficeId
        GoodTillCancel
        IOC
        ProClientIndicator
        ParticipantCode
        TransactionCode
        OrderId
        OrderNumber
        Source
        RowState
        OrderType
        ClientType
        Settlor
        DisclosedVolume
        UserRemarks
        Name
        NO_OF_PARAMETERS
    End Enum

    ''' <summary>
    ''' Ordinals 0 to 3 are compared directly with the Short penumPrice argument of
    ''' getListviewValues, so MKT (0) matches its literal zero check.
    ''' </summary>
    Private Enum Price As Integer
        MKT
        LTP
        MBPBUY
        MBPSELL
    End Enum

#End Region

#Region "Function to create Multiple New orders"
    ''' <summary>
    ''' Returns one order line per row, joined by vbNewLine with nothing before the first, or an
    ''' empty string when the list has no rows. Columns read are 0 symbol, 14 scrip code, 21
    ''' exchange, 16 strike, 17 option type and 18 token, and quantity is column 6 times column 8.
    ''' </summary>
    Public Function getListviewValues(ByRef pListView As InheritedList.InheritedList, ByVal pstrBuySell As _
     String, ByVal penumPrice As Short, ByVal pstrClientCode As String) As String
        Dim lstrOrderValues As String = ""
        Dim lstrScripCode As String = "FUTIDX"
        Dim lstrBuySell As String
        Dim lstrExchange As String = ""
        Dim lstrBoardlotquantity As String
        Dim lstrPrice As String = "0"
        Dim lstrQuantity As String = "100"
        Dim lstrToken As String = "07701"
        Dim lstrSymbol As String = "NIFTY"
        Dim lstrValue As String
        Dim lobjSortClass As New InheritedList.InheritedList.SortClass
        Dim lintProClient As Short
        ' The pro/client flag is 1 when the client code is blank and 2 when one is given, and the
        ' same flag goes into every line.
        lintProClient = 1
        If Not pstrClientCode.Trim = "" Then
            lintProClient = 2
        End If
        Dim lstrNewLine As Object
        lstrNewLine = ""
        Dim i As Integer
        ' RemoveTotal is applied before sorting, so the loop only sees the rows left after it.
        RemoveTotal(pListView)
        ' Rows are sorted on column 3 as numbers, largest first, so order lines come out in that
        ' sequence. The sorter stays attached to the list view afterwards.
        lobjSortClass.column = 3
        lobjSortClass.Numeric = True
        pListView.ListViewItemSorter = lobjSortClass
        pListView.Sorting = SortOrder.Descending
        pListView.Sort()
        For i = 0 To pListView.Items.Count - 1
            lstrSymbol = pListView.Items(i).SubItems(0).Text
            lstrScripCode = pListView.Items(i).SubItems(14).Text
            lstrExchange = pListView.Items(i).SubItems(21).Text
            Dim lstrStrikePrice As String = pListView.Items(i).SubItems(16).Text
            Dim lstrOptionType As String = pListView.Items(i).SubItems(17).Text
            ' A penumPrice of 0 (MKT) sends price 0. Any value other than 0 to 3 leaves lstrPrice
            ' unchanged, so the line carries the previous row's price or the initial "0".
            If penumPrice = 0 Then
                lstrPrice = "0"
            ElseIf penumPrice = Price.LTP Then
                lstrPrice = pListView.Items(i).SubItems(2).Text
            ElseIf penumPrice = Price.MBPSELL Then
                lstrPrice = pListView.Items(i).SubItems(20).Text
            ElseIf penumPrice = Price.MBPBUY Then
                lstrPrice = pListView.Items(i).SubItems(19).Text
            End If
            ' CInt throws on non-numeric cell text. The product goes back into the string by
            ' implicit conversion, so 2 in column 6 and 50 in column 8 give "100".
            lstrQuantity = CInt(pListView.Items(i).SubItems(6).Text) * CInt(pListView.Items(i).SubItems(8).Text)
            lstrToken = pListView.Items(i).SubItems(18).Text
            ' Empty fields are kept as consecutive commas so each value stays at its fixed
            ' position in the line. The strike is written with a space on each side.
            lstrOrderValues = lstrOrderValues & lstrNewLine & "1,O,U,1,0," & pstrBuySell & "," & lstrScripCode & "," & lstrSymbol & "," & lstrExchange & ", " & lstrStrikePrice & " ," & lstrOptionType & ",1,,,,"
            lstrOrderValues = lstrOrderValues & lstrPrice & ",,"
            lstrOrderValues = lstrOrderValues & lstrQuantity & ",,"
            lstrOrderValues = lstrOrderValues & lstrToken & "," & lintProClient & "," & pstrClientCode & ",,"
            ' The separator is set only after the first row, so the text never starts with a line
            ' break.
            lstrNewLine = vbNewLine
        Next
        Return lstrOrderValues
    End Function


    Private Sub PlaceOrder(ByVal pstrBuySell As String, _
                          ByVal pstrInstrumentName As String, _
                          ByVal pstrSymbol As String, _
                          ByVal pstrExpiryDate As String, _
                          ByVal pstrPrice As String, _
                          ByVal pstrBoardlot As String, _
                          ByVal pintProclient As Integer, _
                          ByVal pstrClientCode As String, _
                          ByVal pstrstkprc As String, _
                          ByVal pstrOptType As String, _
                          ByVal pstrAllValues As String)

        Try
            Dim lobjOrderFinalString As String
            ' The data object is fetched once and reused on later calls through
            ' mobjGetDataForStocks.
            If mobjGetDataForStocks Is Nothing Then
                mobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
            End If
            ' Names and values are sent as two parallel arrays built on the same enum indices.
            ' Slots that GetValues does not fill go as Nothing.
            lobjOrderFinalString = mobjGetDataForStocks.GetDataFromServer(URL_ADD_ORDER, GetNames, GetValues(pstrBuySell, pstrInstrumentName, pstrSymbol, pstrExpiryDate, pstrPrice, pstrBoardlot, pintProclient, pstrClientCode, pstrstkprc, pstrOptType), False, Nothing)
            Dim lobjResponseHelper As New RecordSplitter.RecordHelper(lobjOrderFinalString)
            ' A value above zero in field 0 of the error template marks a failure. CInt throws if
            ' that field is not numeric, and the outer Catch reports it.
            If CInt(lobjResponseHelper.getField(0, ProcessType.ResponseRelatedInfo.ErrorTemplate)) > 0 Then 'Error Occured
                ' A log file is created only while mstrFileName is blank. Once it is set, later
                ' failures in this method write nothing.
                If mstrFileName.Trim = "" Then
                    Dim lstrAppPath As String
                    Dim lstrDate() As String
                    Dim lstrAllDate As String
                    ' The file name is built by plain concatenation onto the application base
                    ' path.
                    lstrAppPath = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
                    lstrAllDate = DateTime.Now.ToLongDateString & "," & DateTime.Now.ToShortTimeString
                    lstrDate = lstrAllDate.Split(New Char() {" "c})
                    Dim strBuySell As String

                    ' Taking parts 1 to 3 assumes the current culture's long date splits into at
                    ' least four space-separated parts. A shorter pattern throws, and the Catch
                    ' below shows the error.
                    strBuySell = lstrDate(2) + lstrDate(1) + lstrDate(3).Remove(0, 4)
                    ' Commas and colons from the date and time text are stripped so the stamp can
                    ' sit in a file name.
                    strBuySell = strBuySell.Replace(",", "")
                    strBuySell = strBuySell.Replace(":", "")
                    Dim strbuy As String
                    strbuy = "SellOrders"
                    ' Only a buy/sell value of "1" names the file as buy orders, and any other
                    ' value is logged as sell.
                    If pstrBuySell.Trim = "1" Then
                        strbuy = "BuyOrders"
                    End If
                    mstrFileName = lstrAppPath & strbuy & strBuySell & "_Err.txt"
                    Dim mfileorders As StreamWriter
                    ' A new StreamWriter overwrites any existing file of the same name.
                    mfileorders = New StreamWriter(mstrFileName)
                    Try
                        ' The whole order text passed in is written, followed on the same line by
                        ' the server's error message.
                        mfileorders.WriteLine(pstrAllValues & "Error -" & lobjResponseHelper.getField(1, ErrorTemplateFields.ErrorMessage))
                    Finally
                        mfileorders.Close()
                    End Try
                    mfileorders = Nothing
                End If
            End If

            lobjResponseHelper = Nothing
        Catch ex As Exception
            ' Any exception from the server call, response parsing or file writing is shown to the
            ' user and does not propagate.
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
    End Sub


#End Region
    Public Function GetNames() As String()
        ' The array has 36 slots (0 to 35), but enum ordinals only reach 32, so slots 33 to 35
        ' stay Nothing.
        Dim lstrNames(35) As String
        lstrNames(FNOBuySellParameters.Token) = OrderBean.f_Token
        lstrNames(FNOBuySellParameters.NseToken) = f_NseToken
        lstrNames(FNOBuySellParameters.Destination) = f_Destination
        lstrNames(FNOBuySellParameters.Market) = f_Market
        lstrNames(FNOBuySellParameters.Symbol) = f_Symbol
        lstrNames(FNOBuySellParameters.Name) = f_Name


        lstrNames(FNOBuySellParameters.InstrumentType) = f_InstrumentType
        lstrNames(FNOBuySellParameters.ExpiryDate) = f_ExpiryDate
        lstrNames(FNOBuySellParameters.StrikePrice) = f_StrikePrice
        lstrNames(FNOBuySellParameters.OptionType) = f_OptionType
        lstrNames(FNOBuySellParameters.Volume) = f_Volume
        lstrNames(FNOBuySellParameters.Price) = f_Price
        lstrNames(FNOBuySellParameters.TriggerPrice) = f_TriggerPrice

        lstrNames(FNOBuySellParameters.VolumeRemaining) = f_VolumeRemaining
        lstrNames(FNOBuySellParameters.BuySellIndicator) = f_BuySellIndicator

        lstrNames(FNOBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId

        lstrNames(FNOBuySellParameters.GoodTillDate) = f_GoodTillDate
        ' GTC and IOC take their names from order parameter constants, not from bean fields.
        lstrNames(FNOBuySellParameters.GoodTillCancel) = PARAMORDERGTC
        lstrNames(FNOBuySellParameters.IOC) = PARAMORDERIOC

        lstrNames(FNOBuySellParameters.ProClientIndicator) = f_ProClientIndicator

        ' The ParticipantCode slot carries the settlor field name, while the Settlor slot itself
        ' is left blank below.
        lstrNames(FNOBuySellParameters.ParticipantCode) = f_Settlor

        lstrNames(FNOBuySellParameters.ClientType) = f_IntuitionalClient
        lstrNames(FNOBuySellParameters.OrderType) = f_Field1
        lstrNames(FNOBuySellParameters.DisclosedVolume) = f_DisclosedVolume
        lstrNames(FNOBuySellParameters.UserRemarks) = f_Remarks

        ' These slots get empty names, and GetValues leaves the same slots unset.
        lstrNames(FNOBuySellParameters.TransactionCode) = ""

        lstrNames(FNOBuySellParameters.OrderId) = ""
        lstrNames(FNOBuySellParameters.OrderNumber) = ""
        lstrNames(FNOBuySellParameters.RowState) = ""
        lstrNames(FNOBuySellParameters.Source) = ""
        lstrNames(FNOBuySellParameters.Settlor) = ""

        lstrNames(FNOBuySellParameters.UserId) = ""

        lstrNames(FNOBuySellParameters.LoginId) = ""

        Return lstrNames
    End Function

    Public Function GetValues(ByVal pstrBuySell As String, _
                          ByVal pstrInstrumentName As String, _
                          ByVal pstrSymbol As String, _
                          ByVal pstrExpiryDate As String, _
                          ByVal pstrPrice As String, _
                          ByVal pstrBoardlot As String, _
                          ByVal pintProclient As Integer, _
                         ByVal pstrClientCode As String, _
                          ByVal pstrstkprc As String, _
                         ByVal pstrOptType As String) As String()


        ' The array has the same 36 slots as GetNames so both line up. Token, NseToken, Name and
        ' the other named slots not set here remain Nothing.
        Dim lstrvalues(35) As String

        ' Destination and market are fixed constants, whatever exchange the caller's row showed.
        lstrvalues(FNOBuySellParameters.Destination) = EX_NSE_VALUE
        lstrvalues(FNOBuySellParameters.Market) = MKT_DERIVATIVE_VALUE

        lstrvalues(FNOBuySellParameters.Symbol) = pstrSymbol
        lstrvalues(FNOBuySellParameters.InstrumentType) = pstrInstrumentName
        lstrvalues(FNOBuySellParameters.ExpiryDate) = pstrExpiryDate
        lstrvalues(FNOBuySellParameters.OptionType) = pstrOptType
        lstrvalues(FNOBuySellParameters.StrikePrice) = pstrstkprc
        lstrvalues(FNOBuySellParameters.Volume) = pstrBoardlot
        lstrvalues(FNOBuySellParameters.Price) = pstrPrice

        lstrvalues(FNOBuySellParameters.BuySellIndicator) = pstrBuySell

        ' The client code is carried in the back-office id slot.
        lstrvalues(FNOBuySellParameters.BackOfficeId) = pstrClientCode
        ' The integer flag is stored into a String element by implicit conversion, which Option
        ' Strict Off allows.
        lstrvalues(FNOBuySellParameters.ProClientIndicator) = pintProclient

        Return lstrvalues
    End Function

    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown
        ' Enter runs the calculate handler directly, passing Nothing for both the sender and the
        ' event arguments.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnCalculate_Click(Nothing, Nothing)
        End If
    End Sub


End Class
