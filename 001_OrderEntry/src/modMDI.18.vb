' Holds shared enums and small classes for the order-entry front end: column positions for
' broadcast records, label and ticker indices, and per-link connection settings. ConnPorts and
' ConnSettings each map a link type name (LAN, INTERNET, LEASED LINE, DR LEASED LINE, DR INTERNET)
' to a key=value text file in the start-up folder. They fill their properties from that file on
' read and rewrite the whole file on save, logging failures instead of throwing.
' RequestBookFilterParameters turns its filter values into one pipe-separated request line.
' MWBroadcastMsg wraps one broadcast record as a string array indexed by BROADCAST_MSG. It derives
' a lookup key from the record's token, market and exchange, and merges later partial updates into
' the stored fields.
#Region "Option Statements"
Option Explicit On

#End Region

#Region "Import Namespaces"
Imports System.Text
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports System.Reflection
Imports ICSharpCode.SharpZipLib.Zip.Compression.Streams
Imports System.IO
Imports Infrastructure
#End Region

Partial Module modMDI

    Public Delegate Sub ForceFullExcelOrderSentEventHandler(ByVal pstrMessage As String)

    ''' <summary>
    ''' Zero-based column numbers 0 to 13, used to read fields of a split broadcast record by name
    ''' rather than by literal index; they must follow the field order of the record being read.
    ''' </summary>
    Public Enum BCAST_MAP As Integer
        MessageIdentifier = 0
        Source = 1
        Market = 2
        Token = 3
        NseToken = 4
        ZalvitroToken = 5
        LTP = 6
        BidPrice = 7
        BidQty = 8
        AskPrice = 9
        AskQty = 10
        Numerator = 11
        MktLot = 12
        ClosePrice = 13
    End Enum

    'CONSTANTS PERTAINING TO SHOWING RISK INFO MESSAGE BOX AT LOGOUT IN C.
    Public Enum LOG_OUT
        BEFORE_LOGIN = 1
        AFTER_LOGIN_EXIT = 2
        AFTER_LOGIN_SHOW_LOGIN = 3
        AFTER_LOGIN_EXIT_ELSE_LOGIN = 4
    End Enum

    ''' <summary>
    ''' Values run 0 to 14 with no gaps.
    ''' </summary>
    Public Enum LinkLabelNames As Integer

        BuyDisplay = 0
        SellDisplay = 1
        OrderDisplay = 2
        MBP = 3
        Net = 4
        Trade = 5
        Margin = 6
        Report = 7
        DP = 8
        Bank = 9
        Help = 10
        DpTransfer = 11
        Portfolio = 12
        Export = 13
        KeyMap = 14

    End Enum

    ''' <summary>
    ''' Positions 0 to 3 follow the field order of the Ticker structure below (Name, GroupId,
    ''' ExchangeId, SegmentId); Visible has no position here.
    ''' </summary>
    Public Enum TickerData As Integer

        Name = 0
        GroupId = 1
        ExchangeId = 2
        SegmentId = 3

    End Enum

    Public Structure Ticker

        Public Name As String
        Public GroupId As String
        Public ExchangeId As String
        Public SegmentId As String
        Public Visible As Boolean

    End Structure

    ''' <summary>
    ''' Holds the connection mode, the broadcast and interactive addresses and the
    ''' broadcast-over-HTTP flag for one link type, loaded from and saved to a key=value text file
    ''' in the start-up folder.
    ''' </summary>
    Public Class ConnPorts

        ''' <summary>
        ''' LAN and any unrecognised link type share ports.txt; each of the other link types has its
        ''' own file.
        ''' </summary>
        Private Const FILENAME_PORTS As String = "ports.txt"
        Private Const LAN_PORTS As String = "ports.txt"
        Private Const INTERNET_PORTS As String = "Iports.txt"
        Private Const LEASE_PORTS As String = "Lports.txt"

        Private Const DR_PORTS As String = "DRports.txt"
        Private Const DR_IPORTS As String = "DRIports.txt"

        ''' <summary>
        ''' These are the keys as they appear left of '=' in the file; ReadPorts trims and
        ''' upper-cases each key before comparing, so the file may use any case or surrounding
        ''' spaces.
        ''' </summary>
        Private Const PORTS_CONNECTIONMODE As String = "CONNECTIONMODE"
        Private Const PORTS_BROADCASTMODE As String = "BROADCASTMODE"

        Private Const PORTS_BROADCAST_SERVERIP As String = "BROADCASTSERVERIP"
        Private Const PORTS_BROADCAST_RECEIVEIP As String = "BROADCASTRECEIVEIP"
        Private Const PORTS_INTERACTIVEIP As String = "INTERACTIVEIP"
        Private Const PORTS_BROADCAST_OVERHTTP As String = "BROADCASTOVERHTTP"

        Private mstrConnectionMode As String
        Private mstrBroadcastMode As String

        Private mstrBroadcastServerIP As String
        Private mstrBroadcastReceiveIP As String
        Private mstrInteractiveIP As String

        ''' <summary>
        ''' Stored as a Boolean, but written to the file as the YESNO_Y or YESNO_N constant.
        ''' </summary>
        Private mblnBroadcastoverHTTP As Boolean


        Public Property ConnectionMode() As String
            Get
                Return mstrConnectionMode
            End Get
            Set(ByVal Value As String)
                mstrConnectionMode = Value
            End Set
        End Property

        Public Property BroadcastMode() As String
            Get
                Return mstrBroadcastMode
            End Get
            Set(ByVal Value As String)
                mstrBroadcastMode = Value
            End Set
        End Property

        Public Property BroadcastServerIP() As String
            Get
                Return mstrBroadcastServerIP
            End Get
            Set(ByVal Value As String)
                mstrBroadcastServerIP = Value
            End Set
        End Property

        Public Property BroadcastReceiveIP() As String
            Get
                Return mstrBroadcastReceiveIP
            End Get
            Set(ByVal Value As String)
                mstrBroadcastReceiveIP = Value
            End Set
        End Property

        Public Property InteractiveIP() As String
            Get
                Return mstrInteractiveIP
            End Get
            Set(ByVal Value As String)
                mstrInteractiveIP = Value
            End Set
        End Property

        Public Property BroadCastOverHTTP() As Boolean
            Get
                Return mblnBroadcastoverHTTP
            End Get
            Set(ByVal Value As Boolean)
                mblnBroadcastoverHTTP = Value
            End Set
        End Property

        ''' <summary>
        ''' Resets every setting to blank or False. ReadPorts calls it first, so a key missing from
        ''' the file, or a missing file, never keeps a value from an earlier read.
        ''' </summary>
        Public Sub InitializeValues()

            mstrConnectionMode = ""
            mstrBroadcastReceiveIP = ""
            mstrBroadcastServerIP = ""
            mstrInteractiveIP = ""
            mstrBroadcastMode = ""
            mblnBroadcastoverHTTP = False

        End Sub

        ''' <summary>
        ''' Loads the settings for a link type; for example, "INTERNET" reads Iports.txt from the
        ''' start-up folder. Errors are logged, not thrown, so after a failure the caller sees the
        ''' lines read before it, with every unread key blank.
        ''' </summary>
        Public Sub ReadPorts(ByVal pstrFilename As String)
            Dim srTextFile As StreamReader = Nothing
            Dim strFields() As String
            Dim strDelimit As String
            Dim strFile As String
            Dim objStackTrace As Diagnostics.StackTrace
            Dim strPort As String
            Dim strReadPort As String
            strDelimit = "="
            objStackTrace = New Diagnostics.StackTrace()
            Try
                ' The match is exact and case-sensitive, so "lan" or any other text falls to the
                ' Else branch and reads ports.txt.
                If pstrFilename = "LAN" Then
                    strPort = FILENAME_PORTS
                ElseIf pstrFilename = "INTERNET" Then
                    strPort = INTERNET_PORTS
                ElseIf pstrFilename = "LEASED LINE" Then
                    strPort = LEASE_PORTS
                ElseIf pstrFilename = "DR LEASED LINE" Then
                    strPort = DR_PORTS
                ElseIf pstrFilename = "DR INTERNET" Then
                    strPort = DR_IPORTS
                Else
                    strPort = FILENAME_PORTS
                End If
                strFile = strPort
                InitializeValues()

                If IO.File.Exists(Application.StartupPath & "\" & strFile) = True Then
                    srTextFile = New StreamReader(Application.StartupPath & "\" & strFile)
                    strReadPort = srTextFile.ReadLine()
                    Logger.WriteLog("modMDI:Current File Selection " & strFile)
                    Logger.WriteLog("modMDI:Started Reading Ports.txt " & strReadPort)
                    Do While Not strReadPort Is Nothing
                        ' The split is on every '=', so only lines with exactly one '=' are used.
                        ' "INTERACTIVEIP=x" gives two parts, but a blank line or a value that
                        ' itself contains '=' is silently skipped.
                        strFields = strReadPort.Split(CChar(strDelimit))
                        Logger.WriteLog("modMDI:Reading Ports.txt " & strReadPort)
                        If strFields.Length = 2 Then
                            strFields(0) = strFields(0).Trim.ToUpper
                            Select Case strFields(0)
                                Case PORTS_CONNECTIONMODE
                                    ' Only the connection mode is trimmed and upper-cased; the
                                    ' other text values are stored exactly as written, surrounding
                                    ' spaces included.
                                    mstrConnectionMode = strFields(1).Trim.ToUpper

                                Case PORTS_BROADCAST_RECEIVEIP
                                    mstrBroadcastReceiveIP = strFields(1)

                                Case PORTS_BROADCAST_SERVERIP
                                    mstrBroadcastServerIP = strFields(1)

                                Case PORTS_INTERACTIVEIP
                                    mstrInteractiveIP = strFields(1)

                                Case PORTS_BROADCASTMODE
                                    mstrBroadcastMode = strFields(1)

                                Case PORTS_BROADCAST_OVERHTTP
                                    ' Only a value whose upper-case form equals YESNO_N turns the
                                    ' flag off; any other value, a blank one included, turns it
                                    ' on.
                                    If strFields(1).ToUpper = Constants.General.YESNO_N Then
                                        mblnBroadcastoverHTTP = False
                                    Else
                                        mblnBroadcastoverHTTP = True
                                    End If

                            End Select

                        End If

                        strReadPort = srTextFile.ReadLine()
                    Loop
                Else
                    Logger.WriteLog("modMDI:Error in Read Port. File not found." & Application.StartupPath & "\" & strFile)
                End If ' File Exists Condition
            Catch exp As Exception
                Logger.WriteLog("modMDI:Error in ReadPorts : " & exp.Message)
            Finally
                ' Closing in Finally releases the file handle on both the normal path and the
                ' error path.
                If Not srTextFile Is Nothing Then
                    srTextFile.Close()
                    srTextFile = Nothing
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Rewrites the whole file for a link type, chosen by the same name-to-file mapping as
        ''' ReadPorts, with all six keys in a fixed order; ReadPorts accepts them in any order.
        ''' Values are written as stored, so one that contains '=' will not read back.
        ''' </summary>
        Public Sub SavePorts(ByVal pstrFilename As String)
            Dim StreamWriter As StreamWriter = Nothing
            Dim strFile As String
            Dim strPort As String
            If pstrFilename = "LAN" Then
                strPort = FILENAME_PORTS
            ElseIf pstrFilename = "INTERNET" Then
                strPort = INTERNET_PORTS
            ElseIf pstrFilename = "LEASED LINE" Then
                strPort = LEASE_PORTS
            ElseIf pstrFilename = "DR LEASED LINE" Then
                strPort = DR_PORTS
            ElseIf pstrFilename = "DR INTERNET" Then
                strPort = DR_IPORTS
            Else
                strPort = FILENAME_PORTS
            End If
            strFile = strPort
            Try
                If IO.File.Exists(Application.StartupPath & "\" & strFile) Then
                    ' Attributes such as read-only are cleared first, because StreamWriter cannot
                    ' open a read-only file for overwriting; the exception it would raise is only
                    ' logged.
                    IO.File.SetAttributes(Application.StartupPath & "\" & strFile, FileAttributes.Normal)
                End If
                ' A StreamWriter given only a path replaces any existing content instead of
                ' appending to it.
                StreamWriter = New StreamWriter(Application.StartupPath & "\" & strFile)
                StreamWriter.WriteLine(PORTS_CONNECTIONMODE & "=" & mstrConnectionMode)
                StreamWriter.WriteLine(PORTS_BROADCAST_SERVERIP & "=" & mstrBroadcastServerIP)
                StreamWriter.WriteLine(PORTS_BROADCAST_RECEIVEIP & "=" & mstrBroadcastReceiveIP)
                StreamWriter.WriteLine(PORTS_INTERACTIVEIP & "=" & mstrInteractiveIP)
                StreamWriter.WriteLine(PORTS_BROADCASTMODE & "=" & mstrBroadcastMode)
                If mblnBroadcastoverHTTP = False Then
                    StreamWriter.WriteLine(PORTS_BROADCAST_OVERHTTP & "=" & Constants.General.YESNO_N)
                Else
                    StreamWriter.WriteLine(PORTS_BROADCAST_OVERHTTP & "=" & Constants.General.YESNO_Y)
                End If
            Catch exp As Exception
                Logger.WriteLog("modMDI:Error in SavePorts : " & exp.Message)
            Finally
                ' Close flushes the buffered lines to disk; without it the file could be left
                ' empty or only partly written.
                If StreamWriter IsNot Nothing Then StreamWriter.Close()
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' The server, proxy, FTP and timing settings of one link type, kept like ConnPorts in a
    ''' key=value text file of the start-up folder (settings.txt for LAN).
    ''' </summary>
    Public Class ConnSettings

        ''' <summary>
        ''' Until a settings file gives them, the terminal neither locks nor logs out by itself.
        ''' </summary>
        Public Const DEFAULT_LOCK_INTERVAL As Long = 0
        Public Const DEFAULT_LOGOUT_INTERVAL As Long = 0

        ''' <summary>
        ''' Until ReadSettings or a caller sets them, string properties hold an empty string and
        ''' numeric and Boolean properties hold 0 and False.
        ''' </summary>
        Public Property Server As String = ""
        Public Property ProxyServer As String = ""
        Public Property ProxyPort As Integer
        Public Property ProxySocksPort As Integer
        Public Property ProxyUser As String = ""
        Public Property ProxyPassword As String = ""
        Public Property VSATUser As Boolean
        Public Property FtpServer As String = ""
        Public Property FtpUserName As String = ""
        Public Property FtpPassword As String = ""
        Public Property FtpPath As String = ""
        Public Property FtpMastersFileName As String = ""
        Public Property FtpScreensFileName As String = ""
        Public Property FtpCommoditiesFileName As String = ""
        Public Property LockInterval As Long
        Public Property LogOutTime As Long
        Public Property HTTPTimeOut As Integer
        Public Property HTTPCompressed As Boolean
        Public Property UseSecureHTTP As Boolean
        Public Property SocketCompression As String = ""
        Public Property CombinedMBP As Boolean
        Public Property Multicast As Boolean
        Public Property OrdInteractiveResp As Boolean

        ''' <summary>
        ''' Fixes which keys SaveSettings writes and in what order. A new setting needs an entry
        ''' here plus a case in both GetValue and SetValue, or it will not round-trip through the
        ''' file.
        ''' </summary>
        Private Shared ReadOnly KEYS() As String = {"SERVER", "PROXYSERVER", "PROXYPORT", "PROXYSOCKSPORT", "PROXYUSER", "PROXYPASSWORD", "VSATUSER", "FTPSERVER", "FTPUSERNAME", "FTPPASSWORD", "FTPPATH", "FTPMASTERSFILENAME", "FTPSCREENSFILENAME", "FTPCOMMODITIESFILENAME", "LOCKINTERVAL", "LOGOUTTIME", "HTTPTIMEOUT", "HTTPCOMPRESSED", "USESECUREHTTP", "SOCKETCOMPRESSION", "COMBINEDMBP", "MULTICAST", "ORDINTERACTIVERESP"}

        ''' <summary>
        ''' The link types use the file names of ConnPorts with "settings" for "ports".
        ''' </summary>
        Private Shared Function GetFileName(ByVal pstrFilename As String) As String
            ' The match is exact and case-sensitive, so LAN and any unknown link type use
            ' settings.txt.
            Select Case pstrFilename
                Case "INTERNET" : Return "Isettings.txt"
                Case "LEASED LINE" : Return "Lsettings.txt"
                Case "DR LEASED LINE" : Return "DRsettings.txt"
                Case "DR INTERNET" : Return "DRIsettings.txt"
                Case Else : Return "settings.txt"
            End Select
        End Function

        ''' <summary>
        ''' A missing file or key leaves the setting at its default; failures are logged.
        ''' </summary>
        Public Sub ReadSettings(ByVal pstrFilename As String)
            ' Unlike ConnPorts.ReadPorts, nothing is reset first, so a key absent from the file
            ' keeps whatever value the object already held.
            Dim strFile As String = Application.StartupPath & "\" & GetFileName(pstrFilename)
            Try
                If Not IO.File.Exists(strFile) Then
                    Logger.WriteLog("modMDI:Error in ReadSettings. File not found." & strFile)
                    Exit Sub
                End If
                For Each strLine As String In IO.File.ReadAllLines(strFile)
                    ' The split is at the first '=' only, so a value may itself contain '='; for
                    ' example, "FTPPATH=/a=b" gives key FTPPATH and value "/a=b". A line with no
                    ' '=' (intPos -1) or one starting with '=' (intPos 0) is skipped, and unknown
                    ' keys fall through SetValue's Select unchanged.
                    Dim intPos As Integer = strLine.IndexOf("="c)
                    If intPos > 0 Then SetValue(strLine.Substring(0, intPos).Trim.ToUpper, strLine.Substring(intPos + 1).Trim)
                Next
            Catch exp As Exception
                ' An exception on any line, such as a numeric overflow in SetValue, ends the loop
                ' here, so later lines of the file are not applied.
                Logger.WriteLog("modMDI:Error in ReadSettings : " & exp.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Writes one key=value line per entry of KEYS, replacing the whole file. Booleans come out
        ''' of GetValue as True or False, which SetValue reads back because it compares
        ''' case-insensitively with TRUE.
        ''' </summary>
        Public Sub SaveSettings(ByVal pstrFilename As String)
            Dim strFile As String = Application.StartupPath & "\" & GetFileName(pstrFilename)
            Try
                ' Clearing read-only and other attributes first lets WriteAllLines overwrite the
                ' file.
                If IO.File.Exists(strFile) Then IO.File.SetAttributes(strFile, FileAttributes.Normal)
                Dim objLines As New List(Of String)
                For Each strKey As String In KEYS
                    objLines.Add(strKey & "=" & GetValue(strKey))
                Next
                IO.File.WriteAllLines(strFile, objLines.ToArray())
            Catch exp As Exception
                Logger.WriteLog("modMDI:Error in SaveSettings : " & exp.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Gives the text form of one setting for SaveSettings. Case Else covers
        ''' ORDINTERACTIVERESP, the last key in KEYS, so any key not listed would also return that
        ''' flag.
        ''' </summary>
        Private Function GetValue(ByVal pstrKey As String) As String
            Select Case pstrKey
                Case "SERVER" : Return Server
                Case "PROXYSERVER" : Return ProxyServer
                Case "PROXYPORT" : Return CStr(ProxyPort)
                Case "PROXYSOCKSPORT" : Return CStr(ProxySocksPort)
                Case "PROXYUSER" : Return ProxyUser
                Case "PROXYPASSWORD" : Return ProxyPassword
                Case "VSATUSER" : Return CStr(VSATUser)
                Case "FTPSERVER" : Return FtpServer
                Case "FTPUSERNAME" : Return FtpUserName
                Case "FTPPASSWORD" : Return FtpPassword
                Case "FTPPATH" : Return FtpPath
                Case "FTPMASTERSFILENAME" : Return FtpMastersFileName
                Case "FTPSCREENSFILENAME" : Return FtpScreensFileName
                Case "FTPCOMMODITIESFILENAME" : Return FtpCommoditiesFileName
                Case "LOCKINTERVAL" : Return CStr(LockInterval)
                Case "LOGOUTTIME" : Return CStr(LogOutTime)
                Case "HTTPTIMEOUT" : Return CStr(HTTPTimeOut)
                Case "HTTPCOMPRESSED" : Return CStr(HTTPCompressed)
                Case "USESECUREHTTP" : Return CStr(UseSecureHTTP)
                Case "SOCKETCOMPRESSION" : Return SocketCompression
                Case "COMBINEDMBP" : Return CStr(CombinedMBP)
                Case "MULTICAST" : Return CStr(Multicast)
                Case Else : Return CStr(OrdInteractiveResp)
            End Select
        End Function

        ''' <summary>
        ''' Parses one value by key. Numbers go through Val, which reads the leading numeric part:
        ''' "8080abc" gives 8080, while "abc" or blank gives 0. A number too large for Integer or
        ''' Long makes CInt or CLng throw OverflowException. Booleans become True only for "TRUE" in
        ''' any case, so "1" or "yes" give False.
        ''' </summary>
        Private Sub SetValue(ByVal pstrKey As String, ByVal pstrValue As String)
            Select Case pstrKey
                Case "SERVER" : Server = pstrValue
                Case "PROXYSERVER" : ProxyServer = pstrValue
                Case "PROXYPORT" : ProxyPort = CInt(Val(pstrValue))
                Case "PROXYSOCKSPORT" : ProxySocksPort = CInt(Val(pstrValue))
                Case "PROXYUSER" : ProxyUser = pstrValue
                Case "PROXYPASSWORD" : ProxyPassword = pstrValue
                Case "VSATUSER" : VSATUser = (pstrValue.ToUpper = "TRUE")
                Case "FTPSERVER" : FtpServer = pstrValue
                Case "FTPUSERNAME" : FtpUserName = pstrValue
                Case "FTPPASSWORD" : FtpPassword = pstrValue
                Case "FTPPATH" : FtpPath = pstrValue
                Case "FTPMASTERSFILENAME" : FtpMastersFileName = pstrValue
                Case "FTPSCREENSFILENAME" : FtpScreensFileName = pstrValue
                Case "FTPCOMMODITIESFILENAME" : FtpCommoditiesFileName = pstrValue
                Case "LOCKINTERVAL" : LockInterval = CLng(Val(pstrValue))
                Case "LOGOUTTIME" : LogOutTime = CLng(Val(pstrValue))
                Case "HTTPTIMEOUT" : HTTPTimeOut = CInt(Val(pstrValue))
                Case "HTTPCOMPRESSED" : HTTPCompressed = (pstrValue.ToUpper = "TRUE")
                Case "USESECUREHTTP" : UseSecureHTTP = (pstrValue.ToUpper = "TRUE")
                Case "SOCKETCOMPRESSION" : SocketCompression = pstrValue
                Case "COMBINEDMBP" : CombinedMBP = (pstrValue.ToUpper = "TRUE")
                Case "MULTICAST" : Multicast = (pstrValue.ToUpper = "TRUE")
                Case "ORDINTERACTIVERESP" : OrdInteractiveResp = (pstrValue.ToUpper = "TRUE")
            End Select
        End Sub

    End Class

    Enum LastLoggedInConfig
        LoginId = 1
        FilePath = 2
    End Enum

    ''' <summary>
    ''' Numbered 1 to 12 with no member for 0, so a default-initialised variable of this type holds
    ''' a value outside the list.
    ''' </summary>
    Public Enum MBPMessageCalledFrom
        MBP = 1
        NetPosition = 2
        QuoteEntry = 3
        UserAlert = 4
        OnlineMTMPL = 5
        Excel = 6
        Chart = 7
        IndexControl = 8
        NetPosition_TradeWise = 9
        OrderSlicing = 10
        SensexFileLog = 11
        MultiLegOrderEntry = 12
    End Enum

    Partial Public Class RequestBookFilterParameters


        ''' <summary>
        ''' A Market of "0" is stored as an empty string, so ToString writes an empty field for it;
        ''' any other value is stored unchanged.
        ''' </summary>
        Public Property Market As String
            Get
                Return _Market
            End Get
            Set(value As String)
                If value = "0" Then
                    _Market = ""
                Else
                    _Market = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Follows the same "0"-to-empty rule as Market.
        ''' </summary>
        Public Property Segment() As String
            Get
                Return _segment
            End Get
            Set(ByVal Value As String)
                If Value = "0" Then
                    _segment = ""
                Else
                    _segment = Value
                End If
            End Set
        End Property




        ''' <summary>
        ''' Builds the request as 29 pipe-separated fields, ending with the login key from
        ''' gobjUtilityLoginDetails. The append order fixes each field's position, so inserting or
        ''' moving a field shifts every later one. For example, a Market of "0" leaves the third
        ''' field empty, as in "S|E||...".
        ''' </summary>
        Public Overrides Function ToString() As String

            mobjStringBuilder.Append(RequestScreenID)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Exchange)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Market)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Segment)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Symbol)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Series)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(InstrumentType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(ExpiryDate)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(StrikePrice)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(OptionType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Token)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(BuySellIndicator)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(SelectedBackOfficeID)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(AdminUsID)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(IntraDay)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Group)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(BookType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Aggregate)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Status)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(OrderNumber)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(TRNumber)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(StartTime)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(EndTime)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(BroughtForward)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(CarryForward)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(DaysPosition)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(ShowOnlyRejectedOrders)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(CompressionMode)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)

            Return mobjStringBuilder.ToString()
        End Function
    End Class

End Module

''' <summary>
''' Holds one broadcast record as a string array indexed by BROADCAST_MSG, plus a key built from its
''' token, market and exchange so the record can be found among others.
''' </summary>
Public Class MWBroadcastMsg

    Public Enum BROADCAST_MSG
        MessageIdentifier = 0
        LogTime = 1
        Exchange = 2
        Market = 3
        Token = 4
        NseToken = 5
        ZALVITROToken = 6
        VolumeTradedToday = 7
        LastTradePrice = 8
        NetChangeIndicator = 9
        NetChange = 10
        NetChangePercentage = 11
        LastTradeQuantity = 12
        LastTradeTime = 13
        AverageTradePrice = 14
        BuyQuantity = 15
        BuyPrice = 16
        TotalBuyQuantity = 17
        SellQuantity = 18
        SellPrice = 19
        TotalSellQuantity = 20
        ClosePrice = 21
        OpenPrice = 22
        HighPrice = 23
        LowPrice = 24
        YearlyLow = 25
        YearlyHigh = 26
        ValueTradedToday = 27
        NumberOfTradesToday = 28
        UpperCircuit = 29
        LowerCircuit = 30
        BuyExchange = 31
        SellExchange = 32
        AbsoluteLTPDiff = 33
        PercentageLTPDiff = 34
        SecurityKey = 35
    End Enum
    ''' <summary>
    ''' Used as the upper bound in ReDim, so a blank record has 37 slots, indices 0 to 36, which
    ''' covers every BROADCAST_MSG index up to SecurityKey (35).
    ''' </summary>
    Public Shared SIZE_OF_BROADCAST_MESSAGE As Integer = 36

    Private mstrBroadcastMessage() As String
    Private mstrKey As String


    ''' <summary>
    ''' Returns and accepts the array itself, not a copy; setting it does not recompute Key.
    ''' </summary>
    Public Property BroadcastMessageArray() As String()
        Get
            Return mstrBroadcastMessage
        End Get
        Set(ByVal Value As String())
            mstrBroadcastMessage = Value
        End Set
    End Property

    ''' <summary>
    ''' Joins all fields with '|'; an unset or empty array gives an empty string.
    ''' </summary>
    Public ReadOnly Property BroadcastMessageString() As String
        Get
            Try
                If Not mstrBroadcastMessage Is Nothing AndAlso mstrBroadcastMessage.Length > 0 Then
                    Return (String.Join("|", mstrBroadcastMessage))
                Else
                    Return ("")
                End If
            Catch exp As Exception
                Return ("")
            End Try
        End Get
    End Property

    Public ReadOnly Property Key() As String
        Get
            Return (mstrKey)
        End Get
    End Property

    ''' <summary>
    ''' Creates a blank record of 37 slots, each holding Nothing, with an empty key.
    ''' </summary>
    Public Sub New()

        ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        mstrKey = ""

    End Sub

    Public Sub New(ByVal pstrBroadcastMessage As String)

        SetBroadcastMessage(pstrBroadcastMessage)

    End Sub

    Public Sub New(ByVal pstrBroadcastMessage() As String)

        SetBroadcastMessage(pstrBroadcastMessage)

    End Sub

    ''' <summary>
    ''' A Nothing string gives a blank 37-slot record but leaves the key as Nothing, unlike the
    ''' parameterless constructor, which sets it to an empty string.
    ''' </summary>
    Private Sub SetBroadcastMessage(ByVal pstrBroadcastMessage As String)

        If (pstrBroadcastMessage Is Nothing = False) Then
            SetBroadcastMessage(pstrBroadcastMessage.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR)))
        Else
            ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        End If

    End Sub

    ''' <summary>
    ''' Keeps the caller's array itself, so later updates write into that same array. Building the
    ''' key needs at least five fields (Token is index 4); a shorter array makes the constructor
    ''' throw IndexOutOfRangeException.
    ''' </summary>
    Private Sub SetBroadcastMessage(ByVal pstrBroadcastMessage() As String)

        If (pstrBroadcastMessage Is Nothing = False) Then
            mstrBroadcastMessage = pstrBroadcastMessage
            mstrKey = GetKey(mstrBroadcastMessage(BROADCAST_MSG.Token), mstrBroadcastMessage(BROADCAST_MSG.Market), mstrBroadcastMessage(BROADCAST_MSG.Exchange))
        Else
            ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        End If

    End Sub

    ''' <summary>
    ''' Splits on COLUMNSEPARATOR and merges the fields; the string must not be Nothing, because
    ''' Split is called on it directly.
    ''' </summary>
    Public Sub UpdateBroadcastMessage(ByVal pstrBroadcastMessage As String)

        UpdateBroadcastMessage(pstrBroadcastMessage.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR)))

    End Sub

    ''' <summary>
    ''' Merges a partial record starting at index 1, so slot 0 (MessageIdentifier) is never
    ''' overwritten, and each blank field keeps the stored value. For example, if LastTradePrice
    ''' (index 8) is stored as "100", an update with "101" at index 8 and blanks elsewhere changes
    ''' only slot 8. The key is not recomputed, even if the update changes Token, Market or
    ''' Exchange.
    ''' </summary>
    Public Sub UpdateBroadcastMessage(ByVal pstrBroadcastMessage() As String)

        Dim intPosition As Integer

        If (pstrBroadcastMessage Is Nothing = False AndAlso pstrBroadcastMessage.Length > 0) Then
            For intPosition = 1 To pstrBroadcastMessage.Length - 1
                UpdateBroadcastMessageValue(intPosition, pstrBroadcastMessage(intPosition).Trim)
            Next intPosition

        End If

    End Sub

    ''' <summary>
    ''' Ignores a value that is Nothing or all blank, and any position at or past the end of the
    ''' array. The value is stored as passed; only UpdateBroadcastMessage trims it first.
    ''' </summary>
    Public Sub UpdateBroadcastMessageValue(ByVal pintPosition As Integer, ByVal pstrValue As String)

        If (pstrValue Is Nothing = False AndAlso pstrValue.Trim.Length > 0) Then
            If (mstrBroadcastMessage Is Nothing = False AndAlso mstrBroadcastMessage.Length > 0) Then
                If (pintPosition < mstrBroadcastMessage.Length) Then
                    mstrBroadcastMessage(pintPosition) = pstrValue
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Splits on COLUMNSEPARATOR and builds the same key the constructor would, so a raw message
    ''' can be matched to a stored record without creating one. A message with fewer than five
    ''' fields raises IndexOutOfRangeException to the caller.
    ''' </summary>
    Public Shared Function GetKey(ByVal pstrBroadcastMsg As String) As String

        Dim astrTemp() As String

        Try

            astrTemp = pstrBroadcastMsg.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR))

            Return (GetKey(astrTemp(BROADCAST_MSG.Token), astrTemp(BROADCAST_MSG.Market), astrTemp(BROADCAST_MSG.Exchange)))

        Catch objException As Exception

            Throw

        End Try

    End Function

    Public Shared Function GetKey(ByVal pstrBroadcastMsg() As String) As String

        Try

            Return (GetKey(pstrBroadcastMsg(BROADCAST_MSG.Token), pstrBroadcastMsg(BROADCAST_MSG.Market), pstrBroadcastMsg(BROADCAST_MSG.Exchange)))

        Catch objException As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' The key layout is "||market||token||exchange"; for example, market "M", token "T" and
    ''' exchange "E" give "||M||T||E". GetMarket and GetToken rely on this layout, so a market or
    ''' token containing '|' would shift their parts.
    ''' </summary>
    Public Shared Function GetKey(ByVal pstrToken As String, ByVal pstrMarket As String, ByVal pstrExchange As String) As String

        Try

            Return ("||" & pstrMarket & "||" & pstrToken & "||" & pstrExchange)

        Catch objException As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Splitting "||M||T||E" on '|' gives "", "", "M", "", "T", "", "E", so index 2 is the market.
    ''' A blank key returns an empty string.
    ''' </summary>
    Public Shared Function GetMarket(ByVal pstrKey As String) As String

        Dim aStr As String()

        If (pstrKey.Trim.Length > 0) Then
            aStr = pstrKey.Split(CChar("|"))
            Return (aStr(2).Trim)
        End If

        Return ("")

    End Function

    ''' <summary>
    ''' Uses the same split as GetMarket, where index 4 holds the token ("T" in "||M||T||E"). A
    ''' non-blank key shorter than this layout raises IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function GetToken(ByVal pstrKey As String) As String

        Dim aStr As String()

        If (pstrKey.Trim.Length > 0) Then
            aStr = pstrKey.Split(CChar("|"))
            Return (aStr(4).Trim)
        End If

        Return ("")

    End Function

End Class
