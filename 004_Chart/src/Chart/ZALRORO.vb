' Reads and writes per-token comma-delimited text files of daily historical bars and intraday
' ticks, and queries them through the Jet OLE DB text driver, where the folder is the data source
' and each "token.TXT" file is a table. Every existence check and query first maps the token to a
' file name by replacing "^" with "_"; tokens written into the missing-dates report are mapped
' back. Historical callers can list the weekdays of a range that have no local rows, fetch bars in
' a range, or read the highest stored ID. Intraday callers read ticks as flat bars, purge older
' rows, and compare IDs to decide whether to append. Incoming "~"-separated payloads are reshaped
' by ConvertDataForFile and saved by WriteDataToFile, which first builds the folder tree under a
' subfolder named after the shared mstrDate.
#Region "Imports"
Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports Infrastructure
#End Region
Namespace Chart
Public Class ZALRORO

#Region "Data Variables"
    ''' <summary>
    ''' Set once, when the class is first used, to today's long date in the current culture.
    ''' CreateFileIfNotPresent uses it as the folder name for the day's files, and
    ''' ClearAllOldIntradayRecords keeps only the folder with this name. A process that runs past
    ''' midnight keeps the earlier day's value.
    ''' </summary>
    Private Shared mstrDate As String = DateTime.Now.ToLongDateString()
    Private Enum MyDateTime
        Date_Position = 0
        Month_Position = 1
        Year_N_Time_Position = 2
    End Enum

#End Region

#Region "Constants"

#End Region


    ''' <summary>
    ''' Get Date Value in specified format.
    '''  </summary>
    ''' <returns> String.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDateValue(ByVal pstrValue As Object, Optional ByVal pblnIncludeMHS As Boolean = True) As String
        ' The result is a SQL literal: either a single-quoted date or the unquoted " Null ", with
        ' spaces, so callers can concatenate it straight into a statement.
        Try
            Try
                If pstrValue Is Nothing OrElse pstrValue.GetType Is GetType(DBNull) Then Return " Null "

                Dim jdatevalue As DateTime = New Date
                Try
                    ' CDate parses with the current culture. If that throws, the value is retried
                    ' as invariant "dd/MM/yyyy HH:mm:ss" text. If both fail, the inner catch logs
                    ' and returns " Null ".
                    jdatevalue = CDate(pstrValue)
                Catch ex As Exception
                    'It may be dd/MM/yyyy HH:mm:ss
                    jdatevalue = DateTime.ParseExact(pstrValue, "dd/MM/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                End Try

                If pblnIncludeMHS Then
                    Return "'" & Format(jdatevalue, "yyyy-MM-dd HH:mm:ss") & "'"
                Else
                    Return "'" & Format(jdatevalue, "yyyy-MM-dd") & "'"
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in GetDateValue.  " & ex.Message)
                Return " Null "
            End Try
        Catch ex As Exception
            Logger.WriteLog("Error in GetDateValue. E1 " & ex.Message)
            Return " Null "
        End Try
    End Function

#Region "Charting Functions"

#Region "Historical Data Functions"

    ''' <summary>
    ''' Lists, for each token, the week days of the period that are missing in the local data.
    ''' </summary>
    ''' <param name="pFrmDt"></param>
    ''' <param name="pTodt"></param>
    ''' <param name="pstrTokenList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getMissingDateData(pFrmDt As Date, pTodt As Date, pstrTokenList As Collections.ArrayList) As String
        ' Collects one "token|date|date...~" entry per token, in list order. CreateTokenDtString
        ' appends to it.
        Dim objListData As New System.Text.StringBuilder
        Dim objCon As System.Data.OleDb.OleDbConnection = Nothing
        Dim objOLEReader As System.Data.OleDb.OleDbDataReader = Nothing
        Dim cmd As System.Data.OleDb.OleDbCommand = Nothing
        ' The range bounds are formatted as dd/MM/yyyy text and placed between # delimiters in the
        ' SQL below.
        Dim FromDt As String = pFrmDt.ToString("dd/MM/yyyy")
        Dim ToDt As String = pTodt.ToString("dd/MM/yyyy")
        Try
            For Each strTokenVal As String In pstrTokenList
                If ZALRORO.DoseFileExists(System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & strTokenVal) AndAlso ZALRORO.IsFileEmpty(System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & strTokenVal) = False Then
                    'Case Of File Present In System.

                    Try

                        ' The "^"-free name is needed because it becomes the table name in the
                        ' FROM clause.
                        strTokenVal = ZALRORO.ConvertedFileName(strTokenVal)

                        ' Data Source is the folder, ending with a backslash. HDR=YES makes the
                        ' first line the column names, which is why IsFileEmpty treats a one-line
                        ' file as empty.
                        objCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & _
                        ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                        objCon.Open()
                        cmd = objCon.CreateCommand
                        cmd.CommandType = CommandType.Text

                        Dim strSql As String = " SELECT distinct HistDate From " & strTokenVal & ".TXT WHERE HistDate BETWEEN #" & FromDt & "# AND #" & ToDt & "#"
                        cmd.CommandText = strSql
                        ' The name is converted back before CreateTokenDtString, so the report
                        ' carries the token with "^" rather than the file name.
                        strTokenVal = ZALRORO.ConvertedFileNameBackToOrignal(strTokenVal)

                        objOLEReader = cmd.ExecuteReader
                        If (objOLEReader IsNot Nothing) Then
                            Dim date_list As Collections.ArrayList = New Collections.ArrayList()
                            While (objOLEReader.Read())
                                ' Each date is normalised to dd/MM/yyyy text, the same format
                                ' CreateTokenDtString builds, so its Contains test matches
                                ' exactly.
                                date_list.Add(CDate(objOLEReader("HistDate")).ToString("dd/MM/yyyy"))
                            End While

                            CreateTokenDtString(objListData, pFrmDt, pTodt, strTokenVal, date_list)
                        Else
                            CreateTokenDtString(objListData, pFrmDt, pTodt, strTokenVal, Nothing)
                        End If


                    Catch ex As Exception
                        Logger.WriteLog("Error in GetMissingData. " & ex.Message)
                        CreateTokenDtString(objListData, pFrmDt, pTodt, ZALRORO.ConvertedFileNameBackToOrignal(ZALRORO.ConvertedFileName(strTokenVal)), Nothing)
                    Finally
                        If objOLEReader IsNot Nothing Then
                            objOLEReader.Close()
                        End If
                        If objCon.State = ConnectionState.Open Then
                            objCon.Close()
                        End If
                        If cmd IsNot Nothing Then
                            cmd = Nothing
                        End If
                    End Try
                Else
                    CreateTokenDtString(objListData, pFrmDt, pTodt, strTokenVal, Nothing)
                End If
            Next

        Catch ex As Exception
            Logger.WriteLog("Error in GetMissingData. " & ex.Message)
            Logger.WriteLog("Error in GetMissingData. " & ex.StackTrace)
            ' An exception outside the per-token handling discards the whole report and returns
            ' Nothing, not a partial string.
            Return Nothing
        End Try
        ' Example: for tokens ABC and XYZ, where ABC lacks two weekdays and XYZ lacks none, the
        ' result is "ABC|dd/MM/yyyy|dd/MM/yyyy~XYZ~".
        Return objListData.ToString()
    End Function
    ''' <summary>
    ''' Returns the bars from the token's historical file whose date lies within both bounds, in
    ''' ascending date order. It returns Nothing when the file is missing or header-only, when no
    ''' reader is returned, or on any error.
    ''' </summary>
    Friend Shared Function getHistDataFrmZalroro(ByVal pfrmDt As Date, ByVal ptoDt As Date, ByVal pstrToken As String) As Collections.Generic.List(Of BarData)
        Dim frmDtformated As String = pfrmDt.ToString("dd/MM/yyyy")
        Dim toDtFormated As String = ptoDt.ToString("dd/MM/yyyy")
        Dim objBarDataList As New Generic.List(Of BarData)
        Dim objConnection As System.Data.OleDb.OleDbConnection = Nothing
        Dim objDReader As System.Data.OleDb.OleDbDataReader = Nothing
        Dim objCmd As System.Data.OleDb.OleDbCommand = Nothing
        ' The raw token is passed here because DoseFileExists and IsFileEmpty apply
        ' ConvertedFileName to the path themselves.
        If ZALRORO.DoseFileExists(System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & pstrToken) AndAlso ZALRORO.IsFileEmpty(System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & pstrToken) = False Then
            Try
                pstrToken = ConvertedFileName(pstrToken)
                objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & _
                         ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                objConnection.Open()
                objCmd = objConnection.CreateCommand()
                objCmd.CommandType = CommandType.Text

                Dim strSql As String = "SELECT " & HistTblColName.HistDate & "," & HistTblColName.HistOpen & "," & HistTblColName.HistClose & "," & HistTblColName.HistHigh & " ," & HistTblColName.HistLow & "," & HistTblColName.HistVolume & " From " & pstrToken & ".TXT WHERE " & HistTblColName.HistOpen & " > 0 AND " & HistTblColName.HistHigh & " > 0  Order by " & HistTblColName.HistDate
                objCmd.CommandText = strSql
                objDReader = objCmd.ExecuteReader
                If objDReader IsNot Nothing Then
                    While (objDReader.Read())
                        Dim objBar As BarData
                        Dim objDt As DateTime
                        Try
                            objDt = objDReader(HistTblColName.HistDate)
                        Catch ex As Exception
                        End Try
                        ' Both bounds are inclusive and are compared with their time components. A
                        ' row exactly at ptoDt is kept.
                        If objDt >= pfrmDt AndAlso objDt <= ptoDt Then
                            objBar.jDateVal = CDate(objDReader(HistTblColName.HistDate))
                            objBar.OpenPrice = objDReader(HistTblColName.HistOpen)
                            objBar.HighPrice = objDReader(HistTblColName.HistHigh)
                            objBar.LowPrice = objDReader(HistTblColName.HistLow)
                            objBar.ClosePrice = objDReader(HistTblColName.HistClose)
                            ' Only volume is converted explicitly. The price fields rely on
                            ' implicit conversion from the reader's Object values.
                            objBar.Volume = CDbl(objDReader(HistTblColName.HistVolume))
                            objBarDataList.Add(objBar)
                        End If
                    End While
                Else
                    objBarDataList = Nothing
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in getHistDataFrmZalroro. " & ex.Message)
                objBarDataList = Nothing
            Finally
                If objDReader IsNot Nothing Then
                    objDReader.Close()
                End If
                If objConnection IsNot Nothing Then
                    objConnection.Close()
                End If
                If objCmd IsNot Nothing Then
                    objCmd = Nothing
                End If
            End Try
        Else
            objBarDataList = Nothing
        End If
        Return objBarDataList
    End Function

    ''' <summary>
    ''' Appends "token|" and then each weekday from pfrmDt to ptodt, inclusive, that is absent from
    ''' pobjDataDt; a Nothing list counts every weekday as absent. It ends the entry with "~". If
    ''' pfrmDt is after ptodt, no dates are added.
    ''' </summary>
    Private Shared Sub CreateTokenDtString(ByRef pobjMainList As Text.StringBuilder, pfrmDt As Date, ptodt As Date, pstrToken As String, pobjDataDt As Collections.ArrayList)
        Dim dt As Date = pfrmDt
        pobjMainList.Append(pstrToken & "|")
        While (dt <= ptodt)
            ' Only Saturday and Sunday are skipped; no other non-trading days are excluded.
            If dt.DayOfWeek <> DayOfWeek.Saturday AndAlso dt.DayOfWeek <> DayOfWeek.Sunday Then
                Dim dtFormatted As String = dt.ToString("dd/MM/yyyy")

                'Check If Current Day Is Present In Local Data Base Or Not.
                If pobjDataDt IsNot Nothing Then
                    ' The compared dates must both be dd/MM/yyyy strings, because
                    ' ArrayList.Contains uses Equals on the strings.
                    Dim blnExists As Boolean = pobjDataDt.Contains(dtFormatted)
                    If blnExists = False Then
                        pobjMainList.Append(dtFormatted + "|")
                    End If
                Else
                    pobjMainList.Append(dtFormatted + "|")
                End If
            End If
            dt = dt.AddDays(1)
        End While
        ' Drops the final "|": after the last date, or the token's own separator when nothing is
        ' missing. Example: a Monday-to-Friday range with data only for Monday and Wednesday
        ' yields "token|Tue|Thu|Fri~", with each day written as dd/MM/yyyy.
        pobjMainList = pobjMainList.Remove(pobjMainList.Length - 1, 1)
        pobjMainList.Append("~")
    End Sub

    ''' <summary>
    ''' Returns the largest ID column value in the token's historical file. A missing or header-only
    ''' file, an empty column (DBNull) or any query error all give 0, so callers cannot tell these
    ''' cases apart.
    ''' </summary>
    Public Shared Function GetHistoricalMaxId(pstrToken As String) As Integer
        Dim objCon As System.Data.OleDb.OleDbConnection = Nothing
        Dim strMaxId As String
        Dim cmd As System.Data.OleDb.OleDbCommand
        ' The name is converted before the existence check. This is harmless because
        ' ConvertedFileName gives the same result when applied twice.
        pstrToken = ZALRORO.ConvertedFileName(pstrToken)
        If ZALRORO.DoseFileExists(System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & pstrToken) AndAlso ZALRORO.IsFileEmpty(System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & pstrToken) = False Then
            Try
                Dim strSql As String = "SELECT Max(" & HistTblColName.id & ") FROM " & pstrToken & ".TXT"
                objCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & _
                        ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                objCon.Open()
                cmd = objCon.CreateCommand
                cmd.CommandText = strSql
                Dim objMaxId As Object = cmd.ExecuteScalar
                If objMaxId Is DBNull.Value Then
                    strMaxId = 0
                Else
                    strMaxId = objMaxId
                End If
            Catch ex As Exception
                strMaxId = 0
            Finally
                If objCon IsNot Nothing Then
                    objCon.Close()
                    objCon = Nothing
                End If
            End Try

            ' strMaxId holds the text form of either 0 or the scalar result. Long.Parse turns it
            ' back into a number before the implicit narrowing to the Integer return type.
            Return Long.Parse(strMaxId)
        Else
            Return 0
        End If
    End Function
#End Region

#Region "Intraday related functions"
    ''' <summary>
    ''' Callers pass a path without an extension, and ".TXT" is appended here. Every "^" in the
    ''' whole path, not only in the token part, becomes "_".
    ''' </summary>
    Private Shared Function DoseFileExists(pstrFileName As String) As Boolean
        pstrFileName = ConvertedFileName(pstrFileName)
        If System.IO.File.Exists(pstrFileName & ".TXT") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the entire file. Zero lines, or a header line alone, count as empty. A read error is
    ''' logged and also counts as empty, so callers skip the file as if it had no data.
    ''' </summary>
    Private Shared Function IsFileEmpty(pstrFileName As String) As Boolean
        Try
            pstrFileName = ConvertedFileName(pstrFileName)
            Dim lines As String() = IO.File.ReadAllLines(pstrFileName & ".TXT")
            If lines.Length > 1 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In IsFileEmpty :" + ex.Message)
            Return True
        End Try

    End Function
    ''' <summary>
    ''' Delete Previous day records.
    ''' </summary>
    ''' <param name="pstrToken"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function deletePrevIntraDayData(ByVal pstrToken As String, ByVal pdate As String) As Boolean
        ' pdate is concatenated unquoted after "<", so the caller must pass a literal the text
        ' driver accepts. Unlike the other queries, the table name here has no ".TXT" suffix.
        Dim rowsaffected As Integer = 0
        Dim flgdataDeleted As Boolean = False
        Dim objcmd As OleDbCommand = Nothing
        Dim objCon As OleDbConnection = Nothing
        Try
            pstrToken = ConvertedFileName(pstrToken)
            objCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & INTRADAY_DATEWISE_FOLDER & "\" & _
                    ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
            objCon.Open()
            objcmd = objCon.CreateCommand()
            objcmd.CommandText = "SELECT count(*) FROM " & pstrToken & " WHERE " & IntraTblColName.IntraDate & " < " + pdate
            ' Counts first. When no row is older than pdate, the method reports success without
            ' issuing the DELETE.
            rowsaffected = objcmd.ExecuteScalar()
            If rowsaffected > 0 Then
                objcmd.CommandText = "DELETE FROM " & pstrToken & " WHERE " & IntraTblColName.IntraDate & " < " + pdate
                rowsaffected = objcmd.ExecuteNonQuery()
                ' Success requires the DELETE to report at least one affected row. Any exception
                ' returns False after logging.
                If rowsaffected > 0 Then
                    flgdataDeleted = True
                Else
                    flgdataDeleted = False
                End If
            Else
                flgdataDeleted = True
            End If
        Catch ex As Exception
            flgdataDeleted = False
            Logger.WriteLog("Error in deletePrevIntraDayData " + ex.Message)
            Logger.WriteLog("Error in deletePrevIntraDayData " + ex.StackTrace)
        Finally
            If objCon IsNot Nothing Then
                objCon.Close()
                objCon = Nothing
            End If
            If objcmd IsNot Nothing Then
                objcmd.Dispose()
            End If
        End Try
        Return flgdataDeleted
    End Function
    ''' <summary>
    ''' Turns each intraday tick row into a BarData whose open, high, low, close and Ltp all equal
    ''' the last traded price. An empty key or a missing file returns an empty list, not Nothing. A
    ''' query error is logged and returns whatever rows were added before it.
    ''' </summary>
    Friend Shared Function getIntraDayData(ByVal pstrKey As String) As Collections.Generic.List(Of BarData)
        Dim objConnection As System.Data.OleDb.OleDbConnection = Nothing
        Dim objCmd As System.Data.OleDb.OleDbCommand = Nothing
        Dim objDReader As System.Data.OleDb.OleDbDataReader = Nothing
        Dim objBrList As New Generic.List(Of BarData)
        ' Starts False. After the first row whose timestamp fails ParseExact but succeeds with
        ' GetManualDateTime, it is set to True, and all later rows go straight to the manual
        ' parser.
        Dim flgIsFractionalAdjustmentRequired As Boolean
        If pstrKey IsNot Nothing AndAlso pstrKey.Trim.Length > 0 Then

            If DoseFileExists(System.Windows.Forms.Application.StartupPath & INTRADAY_DATEWISE_FOLDER & "\" & pstrKey) Then
                pstrKey = ConvertedFileName(pstrKey)
                Try
                    ' The timestamp is formatted in SQL as "dd/MM/yyyy HH:mm:ss.fff" under the
                    ' alias IDateTime. The LTP column appears several times in the select list,
                    ' but every read below fetches it by name.
                    Dim strSql As String = "SELECT FORMAT(" & IntraTblColName.IntraDate & ",'dd/MM/yyyy HH:mm:ss.fff') As IDateTime ," & _
                                                     "" & IntraTblColName.IntraLtp & "," + IntraTblColName.IntraLtp + "," + IntraTblColName.IntraLtp + " ," + IntraTblColName.IntraLtp + "," + IntraTblColName.IntraVolume + "," + IntraTblColName.IntraLtp + " From " & pstrKey & ".TXT"
                    Logger.WriteLog("Query " + strSql)
                    objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & INTRADAY_DATEWISE_FOLDER & "\" & _
                            ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                    objConnection.Open()
                    objCmd = objConnection.CreateCommand()
                    objCmd.CommandText = strSql
                    objDReader = objCmd.ExecuteReader

                    If objDReader IsNot Nothing Then
                        While (objDReader.Read())
                            Dim ibar As BarData
                            Try
                                Dim dtSourceTDT As String = objDReader("IDateTime")
                                If dtSourceTDT.IndexOf("fff") > -1 Then
                                    dtSourceTDT = dtSourceTDT.Replace("fff", "000")
                                End If

                                ' Rows with a blank or non-positive LTP produce no bar.
                                If objDReader(IntraTblColName.IntraLtp).ToString.Trim.Length > 0 AndAlso CDec(objDReader(IntraTblColName.IntraLtp)) > 0 Then
                                    Try
                                        If flgIsFractionalAdjustmentRequired = False Then
                                            ' A Nothing provider means the current culture, and
                                            ' "/" and ":" in a custom pattern stand for that
                                            ' culture's separators. That is why the call can fail
                                            ' on some system settings and the manual parser is
                                            ' kept as a fallback.
                                            ibar.jDateVal = DateTime.ParseExact(dtSourceTDT, "dd/MM/yyyy HH:mm:ss.fff", Nothing)
                                        Else
                                            ibar.jDateVal = GetManualDateTime(dtSourceTDT)
                                        End If
                                    Catch ex As Exception
                                        Try
                                            ibar.jDateVal = GetManualDateTime(dtSourceTDT)
                                            flgIsFractionalAdjustmentRequired = True
                                            Logger.WriteLog("Convert the DateTime Manually !!")
                                        Catch ex1 As Exception
                                            Logger.WriteLog("Date Time " & objDReader("IDateTime"))
                                            Logger.WriteLog("When ever the system time is other then dd/MM/yyyy HH:mm:ss or dd-MM-yyyy HH:mm:ss the conversion fails.")
                                            Logger.WriteLog("In such a case please change the system datetime Format.")
                                            Throw
                                        End Try
                                    End Try
                                    ibar.OpenPrice = objDReader(IntraTblColName.IntraLtp)
                                    ibar.HighPrice = objDReader(IntraTblColName.IntraLtp)
                                    ibar.LowPrice = objDReader(IntraTblColName.IntraLtp)
                                    ibar.ClosePrice = objDReader(IntraTblColName.IntraLtp)
                                    ' A null volume becomes 0 instead of failing the row.
                                    If objDReader(IntraTblColName.IntraVolume) Is DBNull.Value Then
                                        ibar.Volume = 0
                                    Else
                                        ibar.Volume = Convert.ToDouble(objDReader(IntraTblColName.IntraVolume))
                                    End If
                                    ibar.Ltp = objDReader(IntraTblColName.IntraLtp)
                                    objBrList.Add(ibar)
                                End If
                            Catch ex As Exception
                                Logger.WriteLog("Error while creating the Plot Point. " + ex.Message)
                            End Try
                        End While
                    Else
                        objBrList = Nothing
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in GetIntradayData." + ex.Message)
                    Logger.WriteLog("Error in GetIntradayData." + ex.StackTrace)
                Finally
                    If objDReader IsNot Nothing Then
                        objDReader.Close()
                    End If
                    If objCmd IsNot Nothing Then
                        objCmd.Dispose()
                    End If
                    If objConnection IsNot Nothing Then
                        objConnection.Close()
                    End If
                End Try
            End If

        End If
        Return objBrList
    End Function
    ''' <summary>
    ''' Parses day/month/year text separated by "/" or "-", followed by a time. It uppercases the
    ''' text and strips "AM", "PM" and every "D". The hour is used as written, with no 12-hour
    ''' adjustment.
    ''' </summary>
    Private Shared Function GetManualDateTime(pstrDateTimeString As String) As DateTime
        pstrDateTimeString = pstrDateTimeString.Trim.ToUpper.Replace("AM", "")
        pstrDateTimeString = pstrDateTimeString.Trim.ToUpper.Replace("PM", "")
        pstrDateTimeString = pstrDateTimeString.Trim.ToUpper.Replace("D", "")
        Dim objDate As String() = pstrDateTimeString.Trim.Split("/"c)

        If objDate.Length = 1 Then
            objDate = pstrDateTimeString.Trim.Split("-"c)
        End If

        ' Element 2 holds the year followed by the time, for example "yyyy 14:05:09.000". The
        ' first four characters give the year.
        Dim DateVal As String = objDate(2)

        Dim year As String = DateVal.Trim.Substring(0, 4)
        Dim day As String = DateVal.Trim.Substring(DateVal.IndexOf(":") - 2, 2)
        Dim min As String = DateVal.Trim.Substring(DateVal.IndexOf(":", DateVal.IndexOf(":")) + 1, 2)
        Dim sec As String = DateVal.Substring(DateVal.LastIndexOf(":") + 1, 2)
        ' The string parts convert implicitly. Element 1 is the month and element 0 the day, and
        ' out-of-range values throw.
        Dim ReturnDate As New DateTime(year, objDate(1), objDate(0), day, min, sec)
        Return ReturnDate
    End Function
    ''' <summary>
    ''' The same logic as GetHistoricalMaxId, applied to the intraday file. A missing or header-only
    ''' file, a DBNull maximum or any error gives 0.
    ''' </summary>
    Public Shared Function GetIntraDayMaxID(pstrToken As String) As Integer
        Dim objCon As System.Data.OleDb.OleDbConnection = Nothing
        Dim strMaxId As String
        Dim cmd As System.Data.OleDb.OleDbCommand
        pstrToken = ZALRORO.ConvertedFileName(pstrToken)
        If ZALRORO.DoseFileExists(System.Windows.Forms.Application.StartupPath & INTRADAY_DATEWISE_FOLDER & "\" & pstrToken) AndAlso ZALRORO.IsFileEmpty(System.Windows.Forms.Application.StartupPath & INTRADAY_DATEWISE_FOLDER & "\" & pstrToken) = False Then
            Try
                Dim strSql As String = "SELECT Max(" & IntraTblColName.id & ") FROM " & pstrToken & ".TXT"
                objCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & INTRADAY_DATEWISE_FOLDER & "\" & _
                        ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                objCon.Open()
                cmd = objCon.CreateCommand
                cmd.CommandText = strSql
                Dim objMaxId As Object = cmd.ExecuteScalar
                If objMaxId Is DBNull.Value Then
                    strMaxId = 0
                Else
                    strMaxId = objMaxId
                End If
            Catch ex As Exception
                strMaxId = 0
            Finally
                If objCon IsNot Nothing Then
                    objCon.Close()
                    objCon = Nothing
                End If
            End Try

            Return Long.Parse(strMaxId)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Example: with a stored maximum of 500, an incoming first ID of 500 or more returns True and
    ''' 499 returns False. When the stored maximum is 0 (no usable file or an error), the result is
    ''' always False.
    ''' </summary>
    Public Shared Function ShouldAppendIntraDayRecord(pstrToken As String, plngFirstIDInRecord As Long) As Boolean
        Dim DbMaxId As Long = GetIntraDayMaxID(pstrToken)
        If DbMaxId <> 0 AndAlso plngFirstIDInRecord >= DbMaxId Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function ConvertDataForFile(pstrData As String, pblnAddHeader As Boolean, Optional ISIntraday As Boolean = True) As String

        ' Element 0 of the split is ignored. Element 1 must be the record count N, and elements 2
        ' to N+2 are records whose fields are separated by "|".
        Dim strSplittedData As String() = pstrData.Split("~"c)
        Dim intTotalRecords As Integer = strSplittedData(1)
        Dim objListData As New Text.StringBuilder
        If pblnAddHeader Then
            If ISIntraday Then
                ' The header names are upper case, matching the upper-casing that WriteDataToFile
                ' applies to the whole payload.
                objListData.AppendLine("ID,INTRATOKEN,INTRADATE,INTRAVOLUME,INTRALTP")

            Else
                objListData.AppendLine("ID,HISTTOKEN,HISTDATE,HISTOPEN,HISTHIGH,HISTLOW,HISTCLOSE,HISTVOLUME")

            End If
        End If

        ' The loop is inclusive, so it emits N+1 records. For example, N=2 reads elements 2, 3 and
        ' 4, so the payload needs at least five "~"-separated parts or indexing throws. The last
        ' record gets no trailing newline.
        For count As Integer = 2 To intTotalRecords + 2
            If count = intTotalRecords + 2 Then
                objListData.Append(strSplittedData(count).Replace("|", ","))
            Else
                objListData.AppendLine(strSplittedData(count).Replace("|", ","))
            End If
        Next
        Return objListData.ToString
    End Function
    ''' <summary>
    ''' Converts the token and makes sure the dated folder and file exist, then writes the payload
    ''' to the file under the historical or intraday folder constant. Errors are logged, not thrown.
    ''' </summary>
    Public Shared Sub WriteDataToFile(pstrToken As String, pstrData As String, pblnAppend As Boolean, pblnIsHistrocial As Boolean)
        Dim objStreamWriter As StreamWriter = Nothing
        pstrToken = ConvertedFileName(pstrToken)
        CreateFileIfNotPresent(pblnIsHistrocial, pstrToken)

        Dim strPath As String
        If pblnIsHistrocial Then
            strPath = System.Windows.Forms.Application.StartupPath & HISTORICAL_DATEWISE_FOLDER & "\" & pstrToken & ".TXT"
        Else
            strPath = System.Windows.Forms.Application.StartupPath & INTRADAY_DATEWISE_FOLDER & "\" & pstrToken & ".TXT"
        End If

        Try
            If pblnAppend Then
                ' With pblnAppend the text is added to the end of the file. Without it, the
                ' single-argument constructor overwrites the file.
                objStreamWriter = New StreamWriter(strPath, pblnAppend)
            Else
                objStreamWriter = New StreamWriter(strPath)
            End If

            ' The whole payload is upper-cased before it is written, data values included.
            objStreamWriter.Write(pstrData.ToUpper)
        Catch ex As Exception
            Logger.WriteLog("Error in WriteDataToFile " + ex.Message)
        Finally
            If objStreamWriter IsNot Nothing Then
                objStreamWriter.Close()
                objStreamWriter = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns True if the file already existed. Returns False if it had to be created, which
    ''' leaves it at zero bytes; IsFileEmpty then treats it as empty until data is written.
    ''' </summary>
    Public Shared Function CreateFileIfNotPresent(pblnHistrocial As Boolean, pstrFileName As String) As Boolean
        pstrFileName = ZALRORO.ConvertedFileName(pstrFileName)
        Dim objZipFile As System.IO.FileStream

        If IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData") = False Then
            IO.Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData")
        End If

        If pblnHistrocial Then
            If IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\Historical") = False Then
                IO.Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\Historical")
            End If

            ' The per-day subfolder is named with mstrDate, so files created on different days, or
            ' by processes started on different days, land in different folders.
            If IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\Historical" & "\" & mstrDate) = False Then
                IO.Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\Historical" & "\" & mstrDate)
            End If
            If IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\Historical" & "\" & mstrDate & "\" & pstrFileName & ".TXT") = False Then
                objZipFile = IO.File.Create(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\Historical" & "\" & mstrDate & "\" & pstrFileName & ".TXT")
                objZipFile.Close()
                Return False
            Else
                Return True
            End If
        Else
            If IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\IntraDayData") = False Then
                IO.Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\IntraDayData")
            End If

            If IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData" & "\" & "IntraDayData" & "\" & mstrDate) = False Then
                IO.Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\IntraDayData" & "\" & mstrDate)
            End If

            If IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\IntraDayData" & "\" & mstrDate & "\" & pstrFileName & ".TXT") = False Then
                objZipFile = IO.File.Create(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\IntraDayData" & "\" & mstrDate & "\" & pstrFileName & ".TXT")
                objZipFile.Close()
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Recursively deletes every intraday subfolder whose name differs from mstrDate. The first
    ''' failure is logged and ends the loop, so later folders stay.
    ''' </summary>
    Public Shared Sub ClearAllOldIntradayRecords()
        Try
            Dim dir As DirectoryInfo = New DirectoryInfo(System.Windows.Forms.Application.StartupPath & "\" & "ChartsData\IntraDayData")
            If dir.Exists Then
                For Each subdir As DirectoryInfo In dir.GetDirectories
                    If subdir.Name <> mstrDate Then
                        subdir.Delete(True)
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while deleting old Intraday Records." + ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Token names may contain "^", which is replaced with "_" for file and table names. Applying
    ''' it twice gives the same result.
    ''' </summary>
    Public Shared Function ConvertedFileName(ByVal pstrFileName As String) As String
        Return pstrFileName.Replace("^", "_")
    End Function

    ''' <summary>
    ''' The reverse mapping turns every "_" into "^". A round trip therefore restores "^", but it
    ''' also changes any "_" that the token itself contained.
    ''' </summary>
    Public Shared Function ConvertedFileNameBackToOrignal(ByVal pstrFileName As String) As String
        Return pstrFileName.Replace("_", "^")
    End Function

#End Region

End Class
End Namespace
