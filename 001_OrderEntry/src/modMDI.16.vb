Imports System.Configuration
Imports System.Net
Imports Infrastructure.Logger

Partial Module modMDI

    Private Sub LoadIndicesCollection(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim intIndex As Int16 = 0
        intIndex = intIndex + 1
        intIndex = intIndex + 1
        Try
            ' Records 0 and 1 are skipped. Field 2 of record 2 holds the count of NSE index lines,
            ' and those lines are stepped over unread. For example, with a count of 3, records 3
            ' to 5 are skipped and the ZALVITRO count is read from record 6.
            Dim intNSEIndcesNoOfLines As Int16 = CInt(pobjRecordHelper.getField(intIndex, 2))
            intIndex = intIndex + 1
            For i As Int16 = 0 To intNSEIndcesNoOfLines - 1
                intIndex = intIndex + 1
            Next

            ' The ZALVITRO block is optional. With no records after the NSE lines, nothing is loaded or
            ' subscribed.
            If pobjRecordHelper.numberOfRecords() > intIndex Then
                Dim intZALVITROIndcesNoOfLines As Int16 = 0
                intZALVITROIndcesNoOfLines = CInt(pobjRecordHelper.getField(intIndex, 2))
                intIndex = intIndex + 1
                ' One timestamp is shared by every log file written in this pass. Hyphens replace
                ' colons because the value goes into a file name.
                gstrSensexMessageLogCreationTime = Now.ToString("dd-MM-yyyy hh-mm-ss")
                For j As Int16 = 0 To intZALVITROIndcesNoOfLines - 1

                    Dim spltArray() As String = pobjRecordHelper.getRecord(intIndex)
                    Dim strZALVITROSegmentToken As String = ""
                    Dim strNSESegmentToken As String = ""

                    ' A non-numeric field 4, or a token with no ZALVITRO security, throws here. The
                    ' outer catch then ends the whole load, and rows already processed stay in the
                    ' dictionaries.
                    Dim secZALVITRO As Utilities.SecurityBase = CType(gobjUtilityScript.GetScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CLng(spltArray(4)), CInt(Constants.General.MKT_EQUITY_VALUE)), Utilities.SecurityBase)
                    ' The NSE counterpart is found through the ZALVITRO security's ISIN. When none
                    ' exists, strNSESegmentToken stays empty and no NSE mapping or subscription is
                    ' made for this row.
                    Dim secNSE As Utilities.SecurityBase = gobjUtilityScript.GetSecurityWithISIN_No(Constants.General.EX_NSE_VALUE, secZALVITRO.ISIN, "")

                    ' Keys are caret-joined in the same order as the NSE key below,
                    ' token^exchange^market, with fields 2 and 3 in the exchange and market
                    ' places.
                    strZALVITROSegmentToken = spltArray(4) + "^" + spltArray(2) + "^" + spltArray(3)
                    If Not secNSE Is Nothing Then
                        strNSESegmentToken = secNSE.Id & "^" & Constants.General.EX_NSE_VALUE & "^" & Constants.General.MKT_EQUITY_VALUE
                    End If

                    ' The value is unused. The dictionary serves as a set of ZALVITRO keys for
                    ' ReSendOpenMBPForSensexIndices.
                    If gdctcollZALVITROIndices IsNot Nothing Then
                        If Not gdctcollZALVITROIndices.ContainsKey(strZALVITROSegmentToken) Then
                            gdctcollZALVITROIndices.Add(strZALVITROSegmentToken, "")
                        End If
                    Else
                        gdctcollZALVITROIndices = New Dictionary(Of String, String)
                        gdctcollZALVITROIndices.Add(strZALVITROSegmentToken, "")
                    End If

                    If gdctZALVITROKeyNameMapping Is Nothing Then
                        gdctZALVITROKeyNameMapping = New Dictionary(Of String, String)
                    End If
                    If Not gdctZALVITROKeyNameMapping.ContainsKey(strZALVITROSegmentToken) Then
                        gdctZALVITROKeyNameMapping.Add(strZALVITROSegmentToken, secZALVITRO.Symbol)
                    End If

                    ' These two maps are kept as inverses (ZALVITRO key to NSE key and back), and only
                    ' for rows with an NSE match.
                    If gdctcollBSENSEIndices IsNot Nothing Then
                        If Not gdctcollBSENSEIndices.ContainsKey(strZALVITROSegmentToken) Then
                            If Not secNSE Is Nothing Then
                                gdctcollBSENSEIndices.Add(strZALVITROSegmentToken, strNSESegmentToken)
                            End If
                        End If
                    Else
                        gdctcollBSENSEIndices = New Dictionary(Of String, String)
                        If Not secNSE Is Nothing Then
                            gdctcollBSENSEIndices.Add(strZALVITROSegmentToken, strNSESegmentToken)
                        End If
                    End If

                    If gdctcollNSEBSEIndices IsNot Nothing Then
                        If Not gdctcollNSEBSEIndices.ContainsKey(strNSESegmentToken) Then
                            If Not secNSE Is Nothing Then
                                gdctcollNSEBSEIndices.Add(strNSESegmentToken, strZALVITROSegmentToken)
                            End If
                        End If
                    Else
                        gdctcollNSEBSEIndices = New Dictionary(Of String, String)
                        If Not secNSE Is Nothing Then
                            gdctcollNSEBSEIndices.Add(strNSESegmentToken, strZALVITROSegmentToken)
                        End If
                    End If

                    ' Two column lists, ZALVITRO first and NSE second, separated by "~".
                    Dim strMapMessageVal As String = "(ZALVITRO)MessageIdentifier,Time,Exchange,Segment,Token,NSEToken,ZALVITROToken,VolumeTradedToday,LastTradePrice,NetChangeIndicator,NetChange,NetChangePercentage,LastTradeQty,LastTradeTime,AvgTradePrice,Quantity1,Price1,NumberOfOrders1," & _
                      "Quantity2,Price2,NumberOfOrders2,Quantity3,Price3,NumberOfOrders3,Quantity4,Price4,NumberOfOrders4,Quantity5,Price5,NumberOfOrders5,Quantity6,Price6,NumberOfOrders6,Quantity7,Price7,NumberOfOrders7,Quantity8,Price8,NumberOfOrders8,Quantity9,Price9,NumberOfOrders9,Quantity10,Price10,NumberOfOrders10," & _
                      "TotalBuyQty,TotalSellQty,ClosePrice,OpenPrice,HighPrice,LowPrice,Low52,High52,VALUETRADEDTODAY,NUMBEROFTRADESTODAY,UPPERCIRCUIT,LOWERCIRCUIT,BuyAvgPrice,SellAvgPrice,LastUpdateTime,TotalTradedValue,DailyPriceRange,OpenInterest,CA,Filler1,Filler2~" & _
                      "(NSE)MessageIdentifier,Time,Exchange,Segment,Token,NSEToken,ZALVITROToken,VolumeTradedToday,LastTradePrice,NetChangeIndicator,NetChange,NetChangePercentage,LastTradeQty,LastTradeTime,AvgTradePrice,Quantity1,Price1,NumberOfOrders1," & _
                      "Quantity2,Price2,NumberOfOrders2,Quantity3,Price3,NumberOfOrders3,Quantity4,Price4,NumberOfOrders4,Quantity5,Price5,NumberOfOrders5,Quantity6,Price6,NumberOfOrders6,Quantity7,Price7,NumberOfOrders7,Quantity8,Price8,NumberOfOrders8,Quantity9,Price9,NumberOfOrders9,Quantity10,Price10,NumberOfOrders10," & _
                      "TotalBuyQty,TotalSellQty,ClosePrice,OpenPrice,HighPrice,LowPrice,Low52,High52,VALUETRADEDTODAY,NUMBEROFTRADESTODAY,UPPERCIRCUIT,LOWERCIRCUIT,BuyAvgPrice,SellAvgPrice,LastUpdateTime,TotalTradedValue,DailyPriceRange,OpenInterest,CA,Filler1,Filler2"
                    ' The file is overwritten on each call. The per-user folder must already
                    ' exist, because WriteAllText does not create it. A missing folder aborts the
                    ' remaining rows.
                    IO.File.WriteAllText(Application.StartupPath & "\" & CType(gobjUtilityLoginDetails.UserId, String) & "\SensexMessageLog_" & secZALVITRO.Symbol & "_" & gstrSensexMessageLogCreationTime & ".txt", strMapMessageVal & ControlChars.NewLine)

                    ' An NSE key is subscribed only when it is first added, so several ZALVITRO indices
                    ' that share one NSE security send a single OPENMBP.
                    If gdctcollNSEIndices Is Nothing Then
                        gdctcollNSEIndices = New Dictionary(Of String, String)
                        If strNSESegmentToken.Length > 0 Then
                            gdctcollNSEIndices.Add(strNSESegmentToken, "")
                            Dim strSendText As String = "OPENMBP|" & CType(gobjUtilityLoginDetails.UserId, String) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strNSESegmentToken
                            SendMessagesOverSocket(strSendText)
                        End If
                    ElseIf (Not secNSE Is Nothing AndAlso gdctcollNSEIndices.ContainsKey(strNSESegmentToken) = False) Then
                        gdctcollNSEIndices.Add(strNSESegmentToken, "")
                        Dim strSendText As String = "OPENMBP|" & CType(gobjUtilityLoginDetails.UserId, String) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strNSESegmentToken
                        SendMessagesOverSocket(strSendText)
                    End If
                    intIndex = intIndex + 1

                    ' The ZALVITRO subscription is sent for every row, whether or not the key was
                    ' already in gdctcollZALVITROIndices.
                    Dim strSendText1 As String = "OPENMBP|" & CType(gobjUtilityLoginDetails.UserId, String) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strZALVITROSegmentToken
                    SendMessagesOverSocket(strSendText1)
                Next
            End If

        Catch expObj As Exception
            WriteLog("Error While Fill LoadIndicesCollection(Sensex Log )" & expObj.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats OPENMBP for every key stored by LoadIndicesCollection, using the current login key.
    ''' It does nothing unless gblnSensexMessageLog is set.
    ''' </summary>
    Public Sub ReSendOpenMBPForSensexIndices()
        Try
            If gblnSensexMessageLog Then
                If gdctcollZALVITROIndices IsNot Nothing Then
                    For Each kvp As KeyValuePair(Of String, String) In gdctcollZALVITROIndices
                        Dim strSendText As String = "OPENMBP|" & CType(gobjUtilityLoginDetails.UserId, String) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & kvp.Key.ToString()
                        SendMessagesOverSocket(strSendText)
                    Next
                End If
                If gdctcollNSEIndices IsNot Nothing Then
                    For Each kvp As KeyValuePair(Of String, String) In gdctcollNSEIndices
                        Dim strSendText As String = "OPENMBP|" & CType(gobjUtilityLoginDetails.UserId, String) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & kvp.Key.ToString()
                        SendMessagesOverSocket(strSendText)
                    Next
                End If
            End If
        Catch expObj As Exception
            WriteLog("Error While Fill ReSendOpenMBPForSensexIndices(Sensex Log )" & expObj.Message)
        End Try
    End Sub

#Region "Function For Display"

    ''' <summary>
    ''' Probes style support. GDI+ throws ArgumentException when the family lacks the style, and the
    ''' probe font is disposed at once.
    ''' </summary>
    Public Function SupportBold(ByVal font As Font) As Boolean
        Try
            Using boldFont As Font = New Font(font, FontStyle.Bold)
                Return True
            End Using
        Catch expObj As ArgumentException
            Return False
        End Try
    End Function
    Public Function SupportItalic(ByVal font As Font) As Boolean
        Try
            Using boldFont As Font = New Font(font, FontStyle.Italic)
                Return True
            End Using
        Catch expObj As ArgumentException
            Return False
        End Try
    End Function
    Public Function SupportRegular(ByVal font As Font) As Boolean
        Try
            Using boldFont As Font = New Font(font, FontStyle.Regular)
                Return True
            End Using
        Catch expObj As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' All four interface keys receive the same address of this host, its first IPv4 address when
    ''' there is one, else its first address. Keys are matched after
    ''' trimming, ignoring case. Any exception is swallowed, leaving the file as it was, and the
    ''' caller still starts the process.
    ''' </summary>
    Public Sub SaveMulticastSettings()
        Try
            Dim strBSEEQMultiCastInterfaceIP, strZALVITRODerivativeMultiCastInterfaceIP, strZALVITROCurrencyMultiCastInterfaceIP, strZALVITROCommodityMultiCastInterfaceIP As String
            strBSEEQMultiCastInterfaceIP = ""
            strZALVITRODerivativeMultiCastInterfaceIP = ""
            strZALVITROCurrencyMultiCastInterfaceIP = ""
            strZALVITROCommodityMultiCastInterfaceIP = ""
            Dim host As IPHostEntry
            host = Dns.GetHostEntry(Dns.GetHostName())
            Dim hostAddress As IPAddress = host.AddressList(0)
            For Each addr As IPAddress In host.AddressList
                If addr.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    hostAddress = addr
                    Exit For
                End If
            Next
            strBSEEQMultiCastInterfaceIP = hostAddress.ToString
            strZALVITRODerivativeMultiCastInterfaceIP = hostAddress.ToString
            strZALVITROCurrencyMultiCastInterfaceIP = hostAddress.ToString
            strZALVITROCommodityMultiCastInterfaceIP = hostAddress.ToString

            Dim conFilePath As String = System.Windows.Forms.Application.StartupPath + "/DirectController.exe.config"
            Dim configSettings As System.Configuration.ConfigXmlDocument = New System.Configuration.ConfigXmlDocument
            configSettings.Load(System.Windows.Forms.Application.StartupPath + "\DirectController.exe.config")

            'Retrieve an XmlNodeList containing the AppSettings
            Dim cnfSetting As System.Xml.XmlNodeList = configSettings.SelectSingleNode("configuration/appSettings").ChildNodes
            Dim element As Xml.XmlNode
            ' Only existing entries are updated. A key missing from the file is not added.
            For Each element In cnfSetting
                If element.NodeType <> Xml.XmlNodeType.Element Then Continue For
                If element.Attributes("key") Is Nothing Then Continue For

                If (element.Attributes("key").Value.Trim().ToUpper() = "BSEEQMultiCastInterfaceIP".ToUpper()) Then
                    element.Attributes("value").Value = strBSEEQMultiCastInterfaceIP
                ElseIf (element.Attributes("key").Value.Trim().ToUpper() = "ZALVITRODerivativeMultiCastInterfaceIP".ToUpper()) Then
                    element.Attributes("value").Value = strZALVITRODerivativeMultiCastInterfaceIP
                ElseIf (element.Attributes("key").Value.Trim().ToUpper() = "ZALVITROCurrencyMultiCastInterfaceIP".ToUpper()) Then
                    element.Attributes("value").Value = strZALVITROCurrencyMultiCastInterfaceIP
                ElseIf (element.Attributes("key").Value.Trim().ToUpper() = "ZALVITROCommodityMultiCastInterfaceIP".ToUpper()) Then
                    element.Attributes("value").Value = strZALVITROCommodityMultiCastInterfaceIP
                End If
            Next
            configSettings.Save(System.Windows.Forms.Application.StartupPath + "\DirectController.exe.config")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>The receiver that CheckAndStartDirectBcastProcess started, or Nothing.</summary>
    Public gobjDirectBcastProcess As Process

    ''' <summary>
    ''' Order matters. The running receiver is stopped first, the config is rewritten, and a new
    ''' instance is started so that it reads the new address.
    ''' </summary>
    Public Sub CheckAndStartDirectBcastProcess()
        Try
            If gblnDirectBroadcastConfigured = True Then
                Try
                    KillDirectBcastProcess()

                    SaveMulticastSettings()
                    ' A receiver that this terminal did not start (run on its own) already serves
                    ' the client port: it is used, and no second copy takes the broadcast from it.
                    If IsDirectBcastPortListening() Then Exit Sub
                    Dim startInfo As ProcessStartInfo = New ProcessStartInfo(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "DirectController.exe"))
                    startInfo.WindowStyle = ProcessWindowStyle.Hidden
                    gobjDirectBcastProcess = Process.Start(startInfo)
                Catch expCode As Exception
                    WriteLog("Error While Start Process : " + expCode.Message)
                End Try
            End If
        Catch expObj As Exception
            WriteLog("CheckAndStartDirectBcastProcess : " + expObj.Message)
        End Try
    End Sub

    Public Sub KillDirectBcastProcess()
        ' Matches by process name without extension and kills every instance found. A failed kill
        ' is logged, and the loop continues with the rest.
        Dim objProcessArray() As Process = Diagnostics.Process.GetProcessesByName(gstrDirectBcastProcessName)
        For Each objProcess As Process In objProcessArray
            Try
                objProcess.Kill()
            Catch expObj As Exception
                WriteLog("Error While Kill Process : " + expObj.Message)
            End Try
        Next
        EndStartedDirectBcastProcess()
    End Sub

    ''' <summary>
    ''' Ends the receiver that this terminal started (under Mono every process is named "mono", so
    ''' the name finds none): before the next login starts another, and when the terminal exits.
    ''' </summary>
    Public Sub EndStartedDirectBcastProcess()
        If gobjDirectBcastProcess Is Nothing Then Exit Sub
        Try
            If Not gobjDirectBcastProcess.HasExited Then
                gobjDirectBcastProcess.Kill()
                gobjDirectBcastProcess.WaitForExit(5000)
            End If
        Catch expObj As Exception
            WriteLog("Error While Kill Process : " + expObj.Message)
        End Try
        gobjDirectBcastProcess = Nothing
    End Sub

    ''' <summary>
    ''' Whether a receiver listens on the client address of DirectController.exe.config: it takes
    ''' a connection there.
    ''' </summary>
    Private Function IsDirectBcastPortListening() As Boolean
        Try
            Using lobjClient As New Sockets.TcpClient
                lobjClient.Connect(gstrDirectBroadcastIP, CInt(gstrDirectBroadcastPort))
            End Using
            Return True
        Catch expObj As Exception
            Return False
        End Try
    End Function

    Private Function GetDefaultKeymappingBasedOnTitle() As String
        Dim strDefaultKayMappingFromAPI As String = ""
        ' Case-insensitive title check. It returns "1" or "2" as a string, and throws if
        ' gstrMyTitle is Nothing.
        If gstrMyTitle.ToUpper().Contains("ONWEB") OrElse gstrMyTitle.ToUpper().Contains("BOW") Then
            strDefaultKayMappingFromAPI = CStr(1)
        Else
            strDefaultKayMappingFromAPI = CStr(2)
        End If
        Return strDefaultKayMappingFromAPI
    End Function

#End Region

End Module
