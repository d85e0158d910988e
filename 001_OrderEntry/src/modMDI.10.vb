' Loads and saves per-user and global settings held in module-level globals. Colour flags are read
' from either the user-screen-fields store or the SQL store. Order settings are read into a
' hashtable keyed by exchange, market and side. Two text files keep state between runs: one holds
' the current connection settings name (setCurrSettingsFile writes it, getCurrSettingsFile reads
' it), and the other holds a login id and a file name on two lines (saveLastLoggedUser writes it,
' getLastLoggedConfiguration reads it). Most routines catch exceptions instead of raising them, so
' a failure leaves the affected globals at their previous or partly updated values.
Option Explicit On
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports Infrastructure.Delegates
Imports Utilities
Imports System.Data.SqlClient
Imports System.IO

Partial Module modMDI

#Region "Constants"


    'Changes Done for WindowsService Application
#End Region

    'Changes Done for WindowsService Application

    'The connection object for the user screen fields database

    'Send Legs To Express from Express

    'Settings (including 2 Factor Authentication) to be retained for each user.

    Public Sub GetGlobalSettings()
        Try
            ' The global table is opened first so the key lookups below can use it. Each lookup
            ' falls back to the string form of True, so a missing key turns that colour on. If a
            ' lookup throws, flags read before it keep their new values and the rest keep what
            ' they held.
            UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)
            gblnShowButtonBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowButtonBackColor, CStr(True)))
            gblnShowTabBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowTabBackColor, CStr(True)))
            gblnShowFormBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowFormBackColor, CStr(True)))
        Catch ex As Exception
            Logger.WriteLog("Error in GetGlobalSettings." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the same three flags as GetGlobalSettings, but through the SQL store and connection.
    ''' The key names still come from UserSettings, so both stores share one key set.
    ''' </summary>
    Public Sub GetGlobalSettingsSQL()
        Try
            UserSettingsSQL.OpenGlobalTable(gobjSQLGlobalUserScreensConn)
            gblnShowButtonBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowButtonBackColor, CStr(True)))
            gblnShowTabBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowTabBackColor, CStr(True)))
            gblnShowFormBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowFormBackColor, CStr(True)))
        Catch ex As Exception
            Logger.WriteLog("Error in GetGlobalSettingsSQL." & ex.Message)
        End Try
    End Sub

    Public Sub CopyUserScreenFieldsToExpress()
        ' There is no exception handling here, so errors from opening the table or copying the
        ' database reach the caller.
        UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        'Replace the file FromExpress.db with UserScreenFields_Express.db
        'If Legs should always be sent on exit, copy the DB file so that the values can be read by the method SetDefaultChecks when express control is loading.
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            ' Runs only when either flag is set. With both off, the Express database file is left
            ' as it was.
            gfrmMDIMain.CopyDataBases("UserScreenFields_Express", Constants.General.DATABASE_USER_SCREEN_FIELDS, gobjUserScreenFieldsConn, False, CInt(gobjUtilityLoginDetails.UserId), False)
        End If
    End Sub
    'Changes Done for WindowsService Application
    Public Sub getCurrSettingsFile()
        Try
            ' A missing file, an empty file or a first line of only whitespace all give "LAN".
            ' Otherwise the trimmed first line is used and any later lines are ignored.
            If File.Exists(CURRENT_SETTINGS_FILE) = True Then
                Dim fileRead As New System.IO.StreamReader(CURRENT_SETTINGS_FILE)
                Dim line As String
                line = fileRead.ReadLine()
                If (line Is Nothing OrElse line.Trim().Length = 0) Then
                    gstrCurrSettingsFile = "LAN"
                Else
                    gstrCurrSettingsFile = line.Trim
                End If
                If fileRead IsNot Nothing Then
                    fileRead.Close()
                End If
            Else
                gstrCurrSettingsFile = "LAN"
            End If
        Catch ex As Exception
            ' On failure gstrCurrSettingsFile keeps its previous value.
            Logger.WriteLog(" Error while Reading the current setting file name." & ex.Message)
        End Try
    End Sub

    Public Sub setCurrSettingsFile()
        Try

            ' Clears attributes on the copy under the startup folder. The writer below uses the
            ' relative path.
            If File.Exists(Application.StartupPath & "\CurrentConnSettings.txt") Then
                ' Setting the attributes to Normal drops flags such as read-only that would stop
                ' this file being overwritten.
                File.SetAttributes(Application.StartupPath & "\CurrentConnSettings.txt", IO.FileAttributes.Normal)
            End If
            ' The writer replaces the file's contents with a single line, which is the value
            ' getCurrSettingsFile reads back.
            Dim findFileWriter As New System.IO.StreamWriter(CURRENT_SETTINGS_FILE)
            findFileWriter.WriteLine(gstrCurrSettingsFile)
            findFileWriter.Flush()
            findFileWriter.Close()
        Catch ex As Exception
            Logger.WriteLog("Error in setCurrSettingsFile " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Expects the layout saveLastLoggedUser writes: the login id on line one and a file name on
    ''' line two. LoginId returns the trimmed first line. FilePath skips that line and returns the
    ''' trimmed second line only when gblnRetainLastLoginInfo is set; otherwise it returns the
    ''' startup folder.
    ''' </summary>
    Public Function getLastLoggedConfiguration(
    ByVal pintLoggedInUser As LastLoggedInConfig) As String

        ' A missing file, an enum value other than the two handled, or any outer exception all
        ' return this empty string.
        Dim strLastLoginInfo As String = ""
        Dim fileRead As StreamReader = Nothing
        Try
            If File.Exists(LAST_LOGGED_USER_FILE) Then
                fileRead = New StreamReader(LAST_LOGGED_USER_FILE)
                If pintLoggedInUser = LastLoggedInConfig.LoginId Then
                    ' In an empty file ReadLine returns Nothing, so Trim throws and the outer
                    ' handler returns an empty string.
                    strLastLoginInfo = fileRead.ReadLine().Trim()
                ElseIf pintLoggedInUser = LastLoggedInConfig.FilePath Then
                    fileRead.ReadLine()
                    If gblnRetainLastLoginInfo Then
                        Try
                            ' A file with only one line makes ReadLine return Nothing here, so
                            ' this inner handler yields the startup folder instead.
                            strLastLoginInfo = fileRead.ReadLine().Trim()
                        Catch exRead As Exception
                            strLastLoginInfo = Application.StartupPath
                        End Try
                    Else
                        strLastLoginInfo = Application.StartupPath
                    End If
                End If
            End If
        Catch ex As Exception
            strLastLoginInfo = ""
        Finally
            ' Closing in Finally releases the file on every path, including failed reads.
            If fileRead IsNot Nothing Then
                fileRead.Close()
            End If
        End Try
        Return strLastLoginInfo
    End Function

    Public Sub saveLastLoggedUser()
        Try
            ' When login details are Nothing, only gblnRetainLastLoginInfo decides: True exits,
            ' and False goes on to write two blank lines, which clears the file. When details
            ' exist, an empty login id exits without touching the file.
            If If(gobjUtilityLoginDetails Is Nothing, gblnRetainLastLoginInfo, String.IsNullOrEmpty(gobjUtilityLoginDetails.UserLoginId)) Then
                Exit Sub
            End If
            ' The writer overwrites the file, so each save replaces both lines. Any error below is
            ' swallowed by the empty handler and is not logged.
            Dim findFileWriter As New StreamWriter(LAST_LOGGED_USER_FILE)
            If gblnRetainLastLoginInfo Then
                findFileWriter.WriteLine(gobjUtilityLoginDetails.UserLoginId)
                findFileWriter.WriteLine(gstr2FAFileName)
            Else
                findFileWriter.WriteLine("")
                findFileWriter.WriteLine("")
            End If
            findFileWriter.Flush()
            findFileWriter.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds gstrOrdSettings with six keys for every non-zero exchange and market pair. Each key
    ''' maps to a 31-entry string array filled by GetOrderSettingsFromKey.
    ''' </summary>
    Public Sub UpdateOrderSettings()
        Try
            Dim intMarket As Integer
            Dim intExch As Integer
            Dim i As Integer
            Dim strKey As String
            Dim strArrElements() As String
            Dim strArrElements1() As String
            Dim strArrElements2() As String
            Dim strArrElements3() As String
            Dim strArrElements4() As String
            Dim strArrElements5() As String
            ' A fresh table replaces the old one before the loops run, so an exception partway
            ' through leaves only the keys added so far.
            gstrOrdSettings = New Hashtable
            For i = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
                intExch = -1
                intExch = gobjUtilityEMS.ValidExhangeIDs(i)
                ' Exchange id 0 is skipped.
                If Not intExch = 0 Then
                    ' The loop runs one step past the last market index. That extra pass uses -9
                    ' as the market, so exchange 3, for example, also gets keys beginning "3|-9|".
                    For j As Integer = 0 To gobjUtilityEMS.MARKETS.Length
                        intMarket = -1
                        If j = gobjUtilityEMS.MARKETS.Length Then
                            intMarket = -9
                        Else
                            ' Market ids are looked up by exchange position i and market position
                            ' j.
                            intMarket = gobjUtilityEMS.ValidMarketIDs(i, j)
                        End If

                        ' Market id 0 is skipped.
                        If Not intMarket = 0 Then
                            strKey = ""

                            ' Keys take the form exchange|market|side. For example, exchange 3 and
                            ' market 5 give "3|5|" followed by BUY_VALUE.
                            strKey = intExch & "|" & intMarket & "|" & Constants.General.BUY_VALUE
                            If strKey <> "" Then
                                ' The 31 single-space entries are the starting contents handed to
                                ' GetOrderSettingsFromKey together with the key.
                                strArrElements = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, strKey, strArrElements)
                                ' ContainsKey guards Add, because Hashtable.Add throws on a
                                ' repeated key.
                                If Not gstrOrdSettings.ContainsKey(strKey) Then
                                    gstrOrdSettings.Add(strKey, strArrElements)
                                End If
                            End If

                            strKey = intExch & "|" & intMarket & "|" & Constants.General.SELL_VALUE
                            If strKey <> "" Then
                                strArrElements1 = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, strKey, strArrElements1)
                                If Not gstrOrdSettings.ContainsKey(strKey) Then
                                    gstrOrdSettings.Add(strKey, strArrElements1)
                                End If
                            End If

                            ' Using -9 in the side slot gives a third key per exchange and market,
                            ' alongside buy and sell.
                            strKey = intExch & "|" & intMarket & "|-9"
                            If strKey <> "" Then
                                strArrElements2 = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, strKey, strArrElements2)
                                If Not gstrOrdSettings.ContainsKey(strKey) Then
                                    gstrOrdSettings.Add(strKey, strArrElements2)
                                End If
                            End If

                            strKey = ""

                            ' These three keys use -9 as the exchange, so they repeat for every
                            ' exchange that lists the same market. For example, if exchanges 1 and
                            ' 2 both list market 5, both build "-9|5|..." keys. Only the array
                            ' from exchange 1 is kept, though the lookup still runs again for
                            ' exchange 2.
                            strKey = "-9|" & intMarket & "|" & Constants.General.BUY_VALUE
                            If strKey <> "" Then
                                strArrElements3 = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, strKey, strArrElements3)
                                If Not gstrOrdSettings.ContainsKey(strKey) Then
                                    gstrOrdSettings.Add(strKey, strArrElements3)
                                End If
                            End If

                            strKey = "-9|" & intMarket & "|" & Constants.General.SELL_VALUE
                            If strKey <> "" Then
                                strArrElements4 = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, strKey, strArrElements4)
                                If Not gstrOrdSettings.ContainsKey(strKey) Then
                                    gstrOrdSettings.Add(strKey, strArrElements4)
                                End If
                            End If

                            strKey = "-9|" & intMarket & "|-9"
                            If strKey <> "" Then
                                strArrElements5 = New String() {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, strKey, strArrElements5)
                                If Not gstrOrdSettings.ContainsKey(strKey) Then
                                    gstrOrdSettings.Add(strKey, strArrElements5)
                                End If
                            End If


                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ' The exception is logged and not rethrown, so callers see whatever partial table was
            ' built.
            Logger.WriteLog("Error in UpdateOrderSettings : " & ex.Message)
        End Try
    End Sub

End Module
