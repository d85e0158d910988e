' Routes text messages from the server-side socket by their prefix: EXCEL~ messages start
' order-pump threads, CHART~ messages tag the sending connection and open or close charts, and
' ExcelId, AlgoTrading and EXCELTIME messages only set a connection's tag. The tag is written to
' the matching entry of gobjServerSocket.gobjList. The same module part launches and kills the
' external Chart.exe and NewsPlus.exe processes, keeping their process ids in module fields so
' that a later open or close can find the earlier instance. Before Chart.exe starts,
' gobjbusinesslogic is serialized to a file in the startup folder, and CloseChartExe deletes that
' file. The rest fills the order filter name/value arrays, formats unhandled exceptions for the
' log, and persists user settings.
Option Strict Off
Option Explicit On
Imports GUI.Forms
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports OrderEntry
Imports Utilities
Imports SocketConnection
Imports Constants
Imports KeyMaps.Classes
Imports Infrastructure
Imports Infrastructure.BusinessLogic
Imports System.Transactions
Imports Utilities.DatabaseReadWrite
Imports System.Text
Imports UserConfiguration
Imports Finisar.SQLite
Imports ElreLio

Partial Module modMDI
#Region " Public Constants "

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Prefixes are tested in order with case-sensitive StartsWith; "EXCELTIME" does not match
    ''' "EXCEL~", so the two never collide. Any exception inside the Try, such as too few fields or
    ''' a non-numeric field, is caught and logged together with the raw message, and that message is
    ''' dropped.
    ''' </summary>
    Public Sub ServerSocketMessageReceived(ByVal pstrData As String, ByVal pobjStateObject As clsgState)
        Dim iIndex As Integer
        Dim astrChartData() As String
        Dim astrData() As String
        Dim strMessageType As Object
        Dim objExcelClientThread As Threading.Thread
        Dim strMessage As String
        Dim objThread As Thread

        strMessage = pstrData
        ' This log call runs before the Try, so it is outside the error handling below.
        Logger.WriteLog("Excel Data Receive : " & pstrData.ToString)
        Try
            If Not strMessage Is Nothing AndAlso strMessage.Trim.Length > 0 Then
                If strMessage.StartsWith("EXCEL~") Then
                    ' Example: "EXCEL~3,x,10,5~BUY" splits into "EXCEL", "3,x,10,5" and "BUY"; the
                    ' third field is the message type handed to the pump thread, so at least three
                    ' ~ fields are needed.
                    astrChartData = strMessage.Split("~"c)
                    strMessageType = astrChartData(2)
                    astrData = astrChartData(1).ToString.Split(","c)
                    If astrData.Length = 4 Then
                        ' With Option Strict Off, field 0 is converted to a number for the
                        ' comparison with MaxRow + 1. For "3,x,10,5", 10 >= 5 holds, and 3 <=
                        ' MaxRow + 1 holds whenever MaxRow is at least 2, so a pump thread starts.
                        If CInt(astrData(2)) >= CInt(astrData(3)) _
                            AndAlso astrData(0) <= gfrmActiveMarketWatch.ctlMarketWatchControl.MaxRow + 1 Then
                            objThread = New Threading.Thread(AddressOf PumpExcelOrder)
                            objThread.Name = "Excel Order Pump"
                            ' The apartment state must be set before Start; each qualifying
                            ' message gets its own STA thread.
                            objThread.SetApartmentState(Threading.ApartmentState.STA)
                            objThread.Start(strMessageType)
                            ' This runs right after the thread starts, so the market watch update
                            ' can overlap with the order pump.
                            gfrmActiveMarketWatch.SetExcelValue(astrChartData(1).ToString)
                        End If
                    ElseIf astrData.Length = 1 Then
                        objExcelClientThread = New Threading.Thread(AddressOf PumpExcelOrder)
                        objExcelClientThread.Name = "Excel Order Pump"
                        objExcelClientThread.SetApartmentState(Threading.ApartmentState.STA)
                        objExcelClientThread.Start(strMessageType)
                    End If
                ElseIf strMessage.StartsWith("CHART~") Then
                    ' The part after the first ~ is split on "|": element 0 is the command and
                    ' element 3 the key given to the chart handlers. For example,
                    ' "CHART~OPENMBP|a|b|K" passes "K", so at least four pipe fields are required.
                    Dim arrData As String() = strMessage.Split(New Char() {"~"})
                    Dim strData As String = arrData(1)
                    Dim arrPvtData As String() = strData.Split(New Char() {"|"})
                    If arrPvtData(0).Trim.ToUpper = "OPENMBP" Then
                        ' The list is searched for the entry whose intIndex matches. Both that
                        ' entry and the passed state object are tagged, so the tag holds whether
                        ' or not they are the same instance.
                        For iIndex = 0 To gobjServerSocket.gobjList.Count - 1
                            If gobjServerSocket.gobjList.Item(iIndex).intIndex = pobjStateObject.intIndex Then
                                gobjServerSocket.gobjList.Item(iIndex).sTag = "CHART"
                                Exit For
                            End If
                        Next
                        pobjStateObject.sTag = "CHART"
                        HandleChartsOPENMessage(arrPvtData(3))
                    ElseIf arrPvtData(0).Trim.ToUpper = "CLOSEMBP" Then
                        ' Close commands leave the connection tag at "CHART".
                        HandleChartsCloseMessage(arrPvtData(3))
                    ElseIf arrPvtData(0).Trim.ToUpper = "OPENINDEX" Then
                        For iIndex = 0 To gobjServerSocket.gobjList.Count - 1
                            If gobjServerSocket.gobjList.Item(iIndex).intIndex = pobjStateObject.intIndex Then
                                gobjServerSocket.gobjList.Item(iIndex).sTag = "CHART"
                                Exit For
                            End If
                        Next
                        pobjStateObject.sTag = "CHART"
                        HandleChartsOPENMessage(arrPvtData(3))
                    ElseIf arrPvtData(0).Trim.ToUpper = "CLOSEINDEX" Then
                        HandleChartsCloseMessage(arrPvtData(3))
                    End If
                ElseIf strMessage.StartsWith("ExcelId") Then
                    ' Unlike the CHART branch, gobjList is indexed directly by intIndex, so this
                    ' relies on an entry's position being equal to its intIndex.
                    gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "ExcelId"
                ElseIf strMessage.StartsWith("AlgoTrading") Then
                    gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "AlgoTrading"
                    Logger.WriteLog("Connection Req receive from : " & pobjStateObject.intIndex & "" & strMessage)
                ElseIf strMessage.StartsWith("EXCELTIME") Then
                    ' The tag is set only when the connection has none yet, so an existing CHART
                    ' or AlgoTrading tag is not overwritten.
                    If gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag Is Nothing Then
                        gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "ExcelId"
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while receiving data in ServerSideSocket. Message " & strMessage)
            Logger.WriteLog("Error while receiving data in ServerSideSocket" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Thread entry point; the parameter is Object to fit a parameterized thread start. The handler
    ''' is attached only after the constructor returns, so any event raised during construction is
    ''' not seen.
    ''' </summary>
    Private Sub PumpExcelOrder(ByVal pstrMessage As Object)
        Dim objExcelOrderEntry As ExcelOrderEntry = New ExcelOrderEntry(CStr(pstrMessage))
        AddHandler objExcelOrderEntry.ForceFullOrderSent, AddressOf ForceFullExcelOrderSentHandler
    End Sub

    ''' <summary>
    ''' Fills filter names at fixed slots; slot 15 is set out of order. Each slot pairs with the
    ''' same index in SetOrdersValueParameters, and the array needs at least 20 elements (0 to 19).
    ''' </summary>
    Private Sub SetOrderNameParameters()
        mstrOrderNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrOrderNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrOrderNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrOrderNameParameters(15) = SearchConstants.PARAMTOKEN
        mstrOrderNameParameters(3) = SearchConstants.PARAMMARKET
        mstrOrderNameParameters(4) = SearchConstants.PARAMSERIES
        mstrOrderNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrOrderNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrOrderNameParameters(7) = SearchConstants.PARAMUSER
        mstrOrderNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrOrderNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrOrderNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrOrderNameParameters(11) = SearchConstants.PARAMGROUP
        mstrOrderNameParameters(12) = OrderBean.f_BookType
        mstrOrderNameParameters(13) = SearchConstants.PARAMAGGREGATE
        mstrOrderNameParameters(14) = OrderBean.f_Status
        mstrOrderNameParameters(16) = SearchConstants.PARAMEXPIRYDATE
        mstrOrderNameParameters(17) = SearchConstants.PARAMORDERNUMBER
        mstrOrderNameParameters(18) = "StartTime"
        mstrOrderNameParameters(19) = "EndTime"
    End Sub
    Private Sub SetOrdersValueParameters()
        ' Exchange, segment and market default to 0; the string slots default to "".
        mstrOrderValuesParameters(0) = 0
        mstrOrderValuesParameters(1) = 0
        mstrOrderValuesParameters(2) = ""

        mstrOrderValuesParameters(15) = ""
        mstrOrderValuesParameters(3) = 0

        mstrOrderValuesParameters(4) = ""
        mstrOrderValuesParameters(5) = ""
        mstrOrderValuesParameters(6) = ""
        ' Both the user slot and the account slot take the login id, so gobjUtilityLoginDetails
        ' must be set before this runs.
        mstrOrderValuesParameters(7) = gobjUtilityLoginDetails.UserLoginId
        mstrOrderValuesParameters(8) = gobjUtilityLoginDetails.UserLoginId
        mstrOrderValuesParameters(9) = ""
        mstrOrderValuesParameters(10) = ""
        mstrOrderValuesParameters(11) = ""
        mstrOrderValuesParameters(12) = ""
        mstrOrderValuesParameters(13) = ""
        mstrOrderValuesParameters(14) = ""
        mstrOrderValuesParameters(16) = ""
        mstrOrderValuesParameters(17) = ""
        ' Slots 18 and 19 hold the same literal text as their names.
        mstrOrderValuesParameters(18) = "StartTime"
        mstrOrderValuesParameters(19) = "EndTime"
    End Sub

#End Region

#Region " Public Methods "



    ''' <summary>
    ''' FileMode.Create truncates an existing file. Failures are only logged, so callers carry on
    ''' even when the file was not written, and every object reachable from gobjbusinesslogic must
    ''' be serializable.
    ''' </summary>
    Public Sub SerializeBO()
        Try
            Using fs As New FileStream(Application.StartupPath & CHART_EXE_BO_FILE_NAME, FileMode.Create)
                Dim formatter As New BinaryFormatter
                formatter.Serialize(fs, gobjbusinesslogic)
                fs.Close()
            End Using
        Catch ex As Exception
            logger.WriteLog("Error in SerializeBO " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The order is: initialize the server socket, replace the business-logic file with a fresh
    ''' serialization, kill any tracked Chart process, then start a new one with pstrkey as its
    ''' arguments.
    ''' </summary>
    Public Sub OpenChartWindow(Optional ByVal pstrkey As String = "")

        Dim objProcess As System.Diagnostics.Process = Nothing
        Dim arrProcess As System.Diagnostics.Process()

        Try


            InitializeServerSocket()

            If File.Exists(Application.StartupPath & CHART_EXE_BO_FILE_NAME) Then
                File.Delete(Application.StartupPath & CHART_EXE_BO_FILE_NAME)
            End If

            SerializeBO()


            If mintChartExeProcId > 0 Then

                Try

                    ' GetProcessById throws when no process has that id; the catch then resets the
                    ' tracked id to 0.
                    objProcess = System.Diagnostics.Process.GetProcessById(mintChartExeProcId)
                    If objProcess IsNot Nothing Then
                        objProcess.Kill()
                    Else
                        mintChartExeProcId = 0
                    End If


                Catch ex As Exception
                    mintChartExeProcId = 0
                End Try
            End If

            ' A new Process object is created only when none was obtained above; otherwise the
            ' object for the killed process is reused with new StartInfo.
            If objProcess Is Nothing Then
                objProcess = New System.Diagnostics.Process
            End If


            ' The executable name is relative, and the startup folder is given as the working
            ' directory.
            objProcess.StartInfo.FileName = "Chart.exe"
            objProcess.StartInfo.WorkingDirectory = Application.StartupPath
            objProcess.StartInfo.Arguments = pstrkey

            objProcess.Start()

            ' The id is stored when any process named Chart is running; the stored id is that of
            ' the process just started.
            arrProcess = System.Diagnostics.Process.GetProcessesByName("Chart")
            If arrProcess.Length > 0 Then
                mintChartExeProcId = objProcess.Id
            End If

        Catch ex As Exception
            logger.WriteLog("Error in OpenChartWindow.   " & ex.Message)
            logger.WriteLog("Error in OpenChartWindow.   " & ex.StackTrace)

            ' The working directory is logged to help trace a failed start.
            If objProcess IsNot Nothing AndAlso objProcess.StartInfo.WorkingDirectory IsNot Nothing Then
                logger.WriteLog("Working Directory = " & objProcess.StartInfo.WorkingDirectory.ToString)
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Same kill-then-start pattern as OpenChartWindow, tracked in mintNewsPlusExeProcId, but with
    ''' no socket setup and no serialized file.
    ''' </summary>
    Public Sub OpenNewsWindow(Optional ByVal pstrkey As String = "")

        Dim objProcess As System.Diagnostics.Process = Nothing
        Dim arrProcess As System.Diagnostics.Process()

        Try

            If mintNewsPlusExeProcId > 0 Then

                Try

                    objProcess = System.Diagnostics.Process.GetProcessById(mintNewsPlusExeProcId)
                    If objProcess IsNot Nothing Then
                        objProcess.Kill()
                    Else
                        mintNewsPlusExeProcId = 0
                    End If


                Catch ex As Exception
                    mintNewsPlusExeProcId = 0
                End Try
            End If

            If objProcess Is Nothing Then
                objProcess = New System.Diagnostics.Process
            End If


            objProcess.StartInfo.FileName = "NewsPlus.exe"
            objProcess.StartInfo.WorkingDirectory = Application.StartupPath
            objProcess.StartInfo.Arguments = pstrkey

            objProcess.Start()

            arrProcess = System.Diagnostics.Process.GetProcessesByName("NewsPlus")
            If arrProcess.Length > 0 Then
                mintNewsPlusExeProcId = objProcess.Id
            End If

        Catch ex As Exception
            logger.WriteLog("Error in OpenNewsWindow.   " & ex.Message)
            logger.WriteLog("Error in OpenNewsWindow.   " & ex.StackTrace)

            If objProcess.StartInfo.WorkingDirectory IsNot Nothing Then
                logger.WriteLog("Working Directory = " & objProcess.StartInfo.WorkingDirectory.ToString)
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Kills the tracked Chart process and removes the serialized business-logic file.
    ''' </summary>
    Public Sub CloseChartExe()

        Dim objProcess As System.Diagnostics.Process

        Try

            If mintChartExeProcId > 0 Then
                Try
                    objProcess = System.Diagnostics.Process.GetProcessById(mintChartExeProcId)

                    If objProcess IsNot Nothing Then
                        ' After a successful kill the id is kept, so the next lookup of it fails
                        ' and the catch resets it to 0.
                        objProcess.Kill()
                    Else
                        mintChartExeProcId = 0
                    End If


                Catch ex As Exception
                    mintChartExeProcId = 0
                End Try
            End If

            If File.Exists(Application.StartupPath & CHART_EXE_BO_FILE_NAME) Then
                File.Delete(Application.StartupPath & CHART_EXE_BO_FILE_NAME)
            End If

        Catch ex As Exception
            logger.WriteLog("Error in  Close Chart Exe" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' The signature fits an AppDomain unhandled-exception handler. DirectCast assumes
    ''' ExceptionObject is an Exception, and ?. turns a missing TargetSite into an empty name.
    ''' </summary>
    Private Sub UnHandledException_Domain(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim objErrorStringBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()
        objErrorStringBuilder.AppendLine("************Domain Exception*****************")
        objErrorStringBuilder.AppendLine("***********Exe Version****************")
        objErrorStringBuilder.AppendLine(EXE_VERSION)
        objErrorStringBuilder.AppendLine("**Time Of Exception**" & DateTime.Now.ToString & "**")
        objErrorStringBuilder.AppendLine("*******Exception Details**************")
        objErrorStringBuilder.AppendLine("DomainUnHandledException : ")
        objErrorStringBuilder.AppendLine("IsTerminating : " & CStr(e.IsTerminating))
        objErrorStringBuilder.AppendLine("Source : " + DirectCast(e.ExceptionObject, Exception).Source)
        objErrorStringBuilder.AppendLine("Message : " + DirectCast(e.ExceptionObject, Exception).Message)
        objErrorStringBuilder.AppendLine("TargetSite.Name : " + DirectCast(e.ExceptionObject, Exception).TargetSite?.Name)
        objErrorStringBuilder.AppendLine("StackTrace : " + DirectCast(e.ExceptionObject, Exception).StackTrace)
        objErrorStringBuilder.AppendLine("**************************************")
        objErrorStringBuilder.AppendLine("")
        objErrorStringBuilder.AppendLine("")
        Logger.WriteLog(objErrorStringBuilder.ToString, True)
    End Sub

    ''' <summary>
    ''' Same report layout as the domain handler but without IsTerminating; the arguments are those
    ''' of a UI thread exception event.
    ''' </summary>
    Public Sub UnHandledException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Dim objErrorStringBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()
        objErrorStringBuilder.AppendLine("************Thread Exception*****************")
        objErrorStringBuilder.AppendLine("***********Exe Version****************")
        objErrorStringBuilder.AppendLine(EXE_VERSION)
        objErrorStringBuilder.AppendLine("**Time Of Exception**" & DateTime.Now.ToString & "**")
        objErrorStringBuilder.AppendLine("*******Exception Details**************")
        objErrorStringBuilder.AppendLine("UnHandledException : ")
        objErrorStringBuilder.AppendLine("Source : " + e.Exception.Source)
        objErrorStringBuilder.AppendLine("Message : " + e.Exception.Message)
        objErrorStringBuilder.AppendLine("TargetSite.Name : " + e.Exception.TargetSite?.Name)
        objErrorStringBuilder.AppendLine("StackTrace : " + e.Exception.StackTrace)
        objErrorStringBuilder.AppendLine("**************************************")
        objErrorStringBuilder.AppendLine("")
        objErrorStringBuilder.AppendLine("")
        Logger.WriteLog(objErrorStringBuilder.ToString, True)
    End Sub

#End Region


#Region "Save Margins"
    Public Sub SaveSettings()
        ' Either ZALRORO flag sends settings to the SQLite store, and otherwise the save goes through
        ' SaveUserSettings.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            SaveUserSettingsSQL()
        Else
            SaveUserSettings()
        End If
    End Sub
    Public Function SaveUserSettings() As Boolean
        ' StartNew runs TaskToSaveUserSettings on the thread pool, but Result blocks until it
        ' finishes, so the call stays synchronous and an exception from the task surfaces from
        ' Result wrapped in an AggregateException.
        Dim oTask As Task(Of Boolean) = Task(Of Boolean).Factory.StartNew(AddressOf TaskToSaveUserSettings)
        Return oTask.Result
    End Function

    Public Sub SaveMarginsSizeToFit()
        ' Both flags are stored as their Boolean text under keys scoped to the user id.
        UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FitToColumn, gblnFitToColumn.ToString)
        UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FitToHeaderData, gblnFitToHeaderData.ToString)
    End Sub

    Public Sub SaveMarginsSizeToFitAll()
        ' The "All" variants are stored under their own keys, separate from those in
        ' SaveMarginsSizeToFit.
        UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FitToColumnAll, gblnFitToColumnAll.ToString)
        UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FitToHeaderDataAll, gblnFitToHeaderDataAll.ToString)
    End Sub
#End Region

End Module
