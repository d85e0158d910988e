' Keeps net-position data in two places: the shared gNetPosMap, and the ctlInheritedList grid on
' this form. gNetPosMap is keyed by CMP Identifier, then by Client, and holds a list of raw row
' strings for each client. UpdateInMemoryHash loads a full multi-row message into the map and
' stores its five leading '~'-terminated segments under "NetPosHeader".
' UpdateInMemoryHashOnAutoRefresh then applies one changed or deleted row, naming its fields from
' the header entry found under strHeaderKey. Both methods match stored rows by the sixth
' '^'-separated part of the "Unique Identifier" field. addUpdEntryForZALRORO, under a lock on the
' grid, updates incoming rows in place when the grid already holds them, and otherwise saves them,
' refetches the screen data and inserts it.
#Region "Imports Directives"


Imports Constants
Imports GUI
Imports InheritedList
Imports MyMenuControl
Imports RecordSplitter
Imports Utilities
Imports PromptControl
Imports SearchScreen
Imports System.Text
Imports ExportToExcelNameSpace
Imports Infrastructure

#End Region

#Region "Class frmListNetPosition"

''' <summary>
''' The Form that displays data for a specified entity using a list of objects as data model. 
''' </summary>
''' <remarks></remarks>
Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

#Region "Private Declarations"

#End Region


#Region "Over rided Methods"
    ''' <summary>
    ''' Splits a full snapshot message into header and data rows and merges each data row into
    ''' gNetPosMap. nNoOfRecords sets how many '~'-terminated rows after the header are examined.
    ''' Returns True when the loop completes. Otherwise it returns False (the Boolean default),
    ''' either from the early user check or after any exception. In the exception case, rows merged
    ''' before the failure remain in the map.
    ''' </summary>
    Private Function UpdateInMemoryHash(ByVal nNoOfRecords As Integer, ByVal pstrMessage As String) As Boolean
        Dim llngDP As Integer
        Dim lintLPC As Integer

        Dim lstrHeaderKey As String
        Dim lstrData As String
        Dim lintTempCOunt As Integer
        Dim lstrHeader As String
        Dim lstrLine As String
        Dim llngFoundIndex As Integer
        Dim lintPos As Integer
        Dim lstrTemp As String
        Dim lstrMainLine As String
        Dim lstrBalanceLine As String
        ' Return Nothing in a Boolean function yields False, so administrators, and admin-menu
        ' users without gbAllInMemory, leave the map untouched.
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (gblnIsAdminMenu = True AndAlso Not gbAllInMemory) Then Return Nothing
        Try
            Dim llngRecordCntr As Integer

            Infrastructure.Logger.WriteLog("In ListNetPOsition : UpdateInMemoryHash : ")

            llngDP = nNoOfRecords
            lstrHeader = ""
            lintLPC = 0
            lstrLine = ""
            lstrHeaderKey = "NetPosHeader"
            lstrData = pstrMessage
            lstrTemp = pstrMessage
            lstrMainLine = ""
            lintPos = lstrData.IndexOf("~")
            'Extract First Header from data
            lstrHeader = lstrData.Substring(0, lstrData.IndexOf("~", 0) + 1)
            ' The header is the first five '~'-terminated segments, each found by searching for
            ' the next '~' from the end of what has been taken so far. For "A~B~C~D~E~r1~r2~" the
            ' header becomes "A~B~C~D~E~".
            lintPos = lstrHeader.Length
            lstrHeader += lstrData.Substring(lintPos, lstrData.IndexOf("~", lintPos) - lintPos + 1)

            ' lstrLine keeps only the second segment ("B~" in that example). It is later placed as
            ' records(0) of every row helper, so names such as "Client" are looked up against it.
            lstrLine = lstrData.Substring(lintPos, lstrData.IndexOf("~", lintPos) - lintPos + 1)
            lintPos = lstrHeader.Length
            lstrHeader += lstrData.Substring(lintPos, lstrData.IndexOf("~", lintPos) - lintPos + 1)
            lintPos = lstrHeader.Length
            lstrHeader += lstrData.Substring(lintPos, lstrData.IndexOf("~", lintPos) - lintPos + 1)
            lintPos = lstrHeader.Length
            lstrHeader += lstrData.Substring(lintPos, lstrData.IndexOf("~", lintPos) - lintPos + 1)

            'add in hash data
            If gNetPosMap.ContainsKey(lstrHeaderKey) = False Then gNetPosMap.Add(lstrHeaderKey, lstrHeader) Else gNetPosMap(lstrHeaderKey) = lstrHeader

            'extract main records from data
            llngFoundIndex = lstrHeader.Length
            ' Everything after the header is the run of data rows; with the example above this is
            ' "r1~r2~".
            lstrMainLine = lstrData.Substring(lstrHeader.Length, (lstrData.Length - lstrHeader.Length))
            lstrBalanceLine = ""

            ' lintTempCOunt holds the index of the '~' ending the current first row, or -1 when
            ' none is left. Each handled row is removed from the front of lstrMainLine, so the
            ' next row always starts at index 0.
            lintTempCOunt = lstrMainLine.IndexOf("~")
            ' Runs exactly nNoOfRecords times. Once lintTempCOunt is -1 the remaining iterations
            ' do nothing, and rows beyond the count are never read.
            For llngRecordCntr = 1 To llngDP
                If lintTempCOunt <> -1 Then
                    ' The row is taken with its trailing '~', and this form is what gets stored in
                    ' the map.
                    lstrBalanceLine = lstrMainLine.Substring(0, lintTempCOunt + 1)

                    Dim lobjNewBalHelper As RecordHelper
                    Dim lobjOldBalHelper As RecordHelper
                    Dim lobjBalhash As Hashtable
                    Dim lstrBal As List(Of String)
                    lobjNewBalHelper = New RecordHelper(lstrBalanceLine)
                    lobjOldBalHelper = New RecordHelper(lstrLine)

                    ' records(1) becomes the data row and records(0) is replaced by the
                    ' column-name segment. A helper holding a single record is first grown to two,
                    ' so index 1 exists.
                    If lobjNewBalHelper.numberOfRecords > 1 Then
                        lobjNewBalHelper.records(1) = lobjNewBalHelper.records(0)
                    Else
                        Array.Resize(lobjNewBalHelper.records, 2)
                        lobjNewBalHelper.records(1) = lobjNewBalHelper.records(0)
                    End If


                    lobjNewBalHelper.records(0) = lobjOldBalHelper.records(0)
                    Dim strclient As String
                    Dim strCmpId As String

                    strclient = lobjNewBalHelper.getFieldByName(1, "Client", 0)

                    ' Rows whose Client is "Total" are dropped from lstrMainLine without being
                    ' stored.
                    If strclient = "Total" Then
                        lstrMainLine = lstrMainLine.Remove(0, lstrBalanceLine.Length)
                        lintTempCOunt = lstrMainLine.IndexOf("~")
                        Continue For
                    Else
                        strCmpId = lobjNewBalHelper.getFieldByName(1, "CMP Identifier", 0)

                        Dim lstrUniqueIdentifier As String
                        Dim lintPosEntryNo As Integer
                        Dim lobjIdentifier As RecordHelper
                        Dim lstrIdentifier As String
                        lstrUniqueIdentifier = lobjNewBalHelper.getFieldByName(1, "Unique Identifier", 0)
                        ' The Unique Identifier separates its parts with '^'. Turning them into
                        ' '~' lets the RecordHelper expose each part as a record, so getField(2,
                        ' 0) and getField(5, 0) read the third and sixth parts. The sixth part,
                        ' strNewActPosEntryNo, is the key used below to recognise the same
                        ' position.
                        lstrIdentifier = lstrUniqueIdentifier.Replace("^", "~")
                        lobjIdentifier = New RecordHelper(lstrIdentifier)
                        lintPosEntryNo = CInt(lobjIdentifier.getField(2, 0))
                        Dim strNewActPosEntryNo As String = lobjIdentifier.getField(5, 0)

                        ' A new CMP Identifier with non-blank client and CMP gets its own client
                        ' table holding this row. When the client or CMP is blank and the CMP is
                        ' not yet present, neither branch runs and the row is skipped.
                        If strclient.Trim <> "" AndAlso strCmpId.Trim <> "" AndAlso gNetPosMap.ContainsKey(strCmpId) = False Then
                            lobjBalhash = New Hashtable
                            lstrBal = New List(Of String)
                            lstrBal.Add(lstrBalanceLine)
                            lobjBalhash.Add(strclient, lstrBal)
                            gNetPosMap.Add(strCmpId, lobjBalhash)
                        ElseIf gNetPosMap.ContainsKey(strCmpId) Then
                            lobjBalhash = CType(gNetPosMap(strCmpId), Hashtable)
                            If lobjBalhash.ContainsKey(strclient) Then
                                lstrBal = CType(lobjBalhash(strclient), List(Of String))
                            Else
                                lstrBal = New List(Of String)
                                lobjBalhash.Add(strclient, lstrBal)
                            End If

                            Dim bFound As Boolean = False
                            For llngRecIndex As Integer = 0 To lstrBal.Count - 1
                                bFound = False
                                If Not lstrBal.Item(llngRecIndex) Is Nothing Then
                                    ' Each stored row is rebuilt the same way as the new one, with
                                    ' the column-name segment as records(0), so its Unique
                                    ' Identifier can be read by name.
                                    Dim lobjExistingRecord As New RecordHelper(lstrBal.Item(llngRecIndex))
                                    Dim lobjNewRecord As New RecordHelper(lstrLine)
                                    If lobjExistingRecord.numberOfRecords > 1 Then
                                        lobjExistingRecord.records(1) = lobjExistingRecord.records(0)
                                    Else
                                        Array.Resize(lobjExistingRecord.records, 2)
                                        lobjExistingRecord.records(1) = lobjExistingRecord.records(0)
                                    End If


                                    lobjExistingRecord.records(0) = lobjNewRecord.records(0)

                                    Dim lstrPosEntryNoForExistingRec As String

                                    Dim lobjExistingIdentifier As RecordHelper
                                    Dim lstrExistingIdentifier As String
                                    Dim lstrUniqueIdentifierForExistingRec As String

                                    lstrUniqueIdentifierForExistingRec = lobjExistingRecord.getFieldByName(1, "Unique Identifier", 0)
                                    lstrExistingIdentifier = lstrUniqueIdentifierForExistingRec.Replace("^", "~")
                                    lobjExistingIdentifier = New RecordHelper(lstrExistingIdentifier)
                                    lstrPosEntryNoForExistingRec = lobjExistingIdentifier.getField(5, 0)
                                    ' A match replaces the stored row in place, so replaying a
                                    ' snapshot updates rows rather than duplicating them. The
                                    ' search stops at the first match.
                                    If lstrPosEntryNoForExistingRec = strNewActPosEntryNo Then
                                        If Not lstrMainLine.Substring(lstrMainLine.Length - 1, 1) = "~" Then lstrMainLine = lstrMainLine & "~"
                                        lstrBal.Item(llngRecIndex) = lstrBalanceLine
                                        bFound = True
                                        Exit For
                                    Else
                                        bFound = False
                                    End If
                                End If
                            Next

                            ' When nothing matched, including when the client list was empty or
                            ' just created, the row is appended.
                            If Not lstrBal Is Nothing AndAlso bFound = False Then lstrBal.Add(lstrBalanceLine)
                        End If

                        ' Advances past the handled row so the next iteration starts on the
                        ' following '~'-terminated row.
                        lstrMainLine = lstrMainLine.Remove(0, lstrBalanceLine.Length)
                        lintTempCOunt = lstrMainLine.IndexOf("~")
                    End If
                End If
            Next
            Infrastructure.Logger.WriteLog("Return frmListNetPosition : UpdateInMemoryHash : ")
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmListNetPosition :UpdateInMemoryHash : " + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Applies a single-row refresh message to gNetPosMap. The data row is the text after the last
    ''' '~' in the message. A message that contains '^' and starts with "D" also carries an
    ''' identifier, which sits between the third character and the first '~'. Returns True when
    ''' applied, and False on the early user check or after an exception.
    ''' </summary>
    Private Function UpdateInMemoryHashOnAutoRefresh(ByVal pstrMessage As String) As Boolean

        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (gblnIsAdminMenu = True AndAlso Not gbAllInMemory) Then Return Nothing
        Try
            Dim strE As String
            Dim lintIndex As Integer
            Dim lintBIndex As Integer
            Dim lobjRecord As RecordHelper
            Dim lobjBalhash As Hashtable
            Dim lstrBal As List(Of String)
            Dim strEach As String
            Dim strPop As String
            Dim oScrip As Utilities.IScript
            Dim oScrip1 As Utilities.IScript
            Dim lintIndex_PosEntryNo As Integer
            Dim lpstrMessage As String

            lpstrMessage = pstrMessage

            lintIndex = lpstrMessage.IndexOf("^")

            Dim lstrInsertDelete As String = ""
            Dim lstrInsertDeleteFlag As String = ""

            ' Example: for "D|p^q^r~rest", lstrInsertDeleteFlag is "p^q^r" and processing
            ' continues on "rest".
            If lintIndex <> -1 Then
                lstrInsertDelete = lpstrMessage.Substring(0, 1)
                If lstrInsertDelete = "D" Then
                    lintBIndex = lpstrMessage.IndexOf("~")
                    lstrInsertDeleteFlag = lpstrMessage.Substring(2, lintBIndex - 2)
                    lpstrMessage = lpstrMessage.Substring(lintBIndex + 1, lpstrMessage.Length - lintBIndex - 1)
                End If
            End If

            'Extract Record entry from the entry
            lintBIndex = lpstrMessage.LastIndexOf("~")
            ' For "A~B~row" this yields "row"; a message ending in '~' gives an empty row.
            Dim lstrData As String = lpstrMessage.Substring(lintBIndex + 1, lpstrMessage.Length - (lintBIndex + 1))

            lobjRecord = New RecordHelper(lstrData)

            Dim lstrHeaderVal As String = ""
            Dim strBalHeader As String = ""

            ' From the header entry under strHeaderKey, strBalHeader ends up as the second
            ' '~'-terminated segment. For "A~B~C~D~E~" it is "B~", the same segment
            ' UpdateInMemoryHash keeps as lstrLine. Without that entry, strBalHeader stays empty.
            If gNetPosMap.ContainsKey(strHeaderKey) Then
                lstrHeaderVal = CStr(gNetPosMap.Item(strHeaderKey))
                lintIndex_PosEntryNo = lstrHeaderVal.IndexOf("~")
                strBalHeader = lstrHeaderVal.Substring(0, lstrHeaderVal.IndexOf("~", 0) + 1)
                lintBIndex = strBalHeader.Length
                strBalHeader = lstrHeaderVal.Substring(lintBIndex, lstrHeaderVal.IndexOf("~", lintBIndex) - lintBIndex + 1)
                lintBIndex = strBalHeader.Length
            End If

            Dim lstrModHeaderVal As String = ""
            ' Prefixing the column-name segment makes the incoming row record 1, so its fields can
            ' be read by name below.
            lstrModHeaderVal = strBalHeader & lstrData
            Dim lobjModHeader As RecordHelper
            lobjModHeader = New RecordHelper(lstrModHeaderVal)

            'CMP field from message
            Dim lstrClientOrderCMPId As String
            Dim lstrclient As String
            Dim lclientOuId As String


            lstrclient = lobjModHeader.getFieldByName(1, "Client", 0)
            lstrClientOrderCMPId = lobjModHeader.getFieldByName(1, "CMP Identifier", 0)
            lclientOuId = lobjModHeader.getFieldByName(1, "Unique Identifier", 0)

            ' For a "D" message the identifier comes from the message prefix instead of the row,
            ' so matching uses the identifier the prefix names.
            If lstrInsertDelete = "D" Then lclientOuId = lstrInsertDeleteFlag

            Dim lstrIdentifier As String
            lstrIdentifier = lclientOuId.Replace("^", "~")
            Dim lobjRec As New RecordHelper(lstrIdentifier)
            ' After '^' becomes '~', parts 0, 1, 2 and 5 of the identifier give strPop, strE,
            ' strEach and the matching key lstrActPosEntryNo. strPop, strE and strEach are also
            ' the GetScript arguments below.
            Dim lstrActPosEntryNo As String = lobjRec.getField(5, 0)
            Dim lstrISIN As String = ""
            strEach = lobjRec.getField(2, 0)
            strE = lobjRec.getField(1, 0)
            strPop = lobjRec.getField(0, 0)
            ' In interop mode with aggregate mode 3, exchange "9" is looked up as ZALVITRO.
            If gblnIsInterOp = True AndAlso mintAggregateData = 3 Then
                If strE = "9" Then
                    strE = General.EX_ZALVITRO_VALUE
                End If
            End If
            ' For equity, the script is cast to ZALVITROSecurity on the EX_ZALVITRO_VALUE exchange
            ' and to NSESecurity on any other. For EGR, it is cast to BSEEGR only on that
            ' exchange.
            If strEach = General.MKT_EQUITY_VALUE Then
                oScrip = gobjUtilityScript.GetScript(CInt(strE), CLng(strPop), CInt(strEach))

                If Not oScrip Is Nothing Then
                    If strE = General.EX_ZALVITRO_VALUE Then
                        lstrISIN = CType(oScrip, ZALVITROSecurity).ISIN
                    Else
                        lstrISIN = CType(oScrip, NSESecurity).ISIN
                    End If
                End If
            ElseIf strEach = General.MKT_EGR_VALUE Then
                oScrip1 = gobjUtilityScript.GetScript(CInt(strE), CLng(strPop), CInt(strEach))

                If Not oScrip1 Is Nothing Then
                    If strE = General.EX_ZALVITRO_VALUE Then
                        lstrISIN = CType(oScrip1, BSEEGR).ISIN
                    End If
                End If
            End If

            ' For equity and EGR rows, the first "ISIN" column of the data line is overwritten
            ' with the script's ISIN. It becomes empty when no script is found, and for EGR on a
            ' non-ZALVITRO exchange.
            If strEach = General.MKT_EQUITY_VALUE OrElse strEach = General.MKT_EGR_VALUE Then

                ' Header names are taken from strBalHeader without its '~' and matched by position
                ' against the '|'-split data fields. Only the first header equal to "ISIN" is
                ' used, and the fields are then rejoined with '|'.
                lintBIndex = strBalHeader.IndexOf("~")
                Dim lstrHeaderKeys As String = strBalHeader.Substring(0, strBalHeader.IndexOf("~", 0))
                Dim lstrHeadersSplitted() As String = lstrHeaderKeys.Split("|"c)
                Dim lstrDataSplitted() As String = lstrData.Split("|"c)
                Dim lstrHeaderImportant As String = ""
                Dim strJoined As String
                Dim indexHeadIsin As Integer = -1
                For llngRecIndex As Integer = 0 To lstrHeadersSplitted.Length - 1
                    lstrHeaderImportant = lstrHeadersSplitted(llngRecIndex)
                    lstrHeaderImportant.Trim()
                    If lstrHeaderImportant = "ISIN" Then
                        indexHeadIsin = llngRecIndex
                        lstrDataSplitted(indexHeadIsin) = lstrISIN
                        strJoined = Join(lstrDataSplitted, "|")
                        lstrData = strJoined
                        Exit For
                    End If
                Next
            End If

            Infrastructure.Logger.WriteLog("In frmListNetPosition :UpdateInMemoryHashOnAutoRefresh : " & pstrMessage)

            ' A new CMP Identifier with non-blank client and CMP starts a new client table holding
            ' just this row. Otherwise the table already stored for that CMP Identifier is used.
            If lstrclient.Trim() <> "" AndAlso lstrClientOrderCMPId.Trim() <> "" AndAlso gNetPosMap.ContainsKey(lstrClientOrderCMPId) = False Then
                'add into hash
                lobjBalhash = New Hashtable
                lstrBal = New List(Of String)
                lstrBal.Add(lstrData)
                lobjBalhash.Add(lstrclient, lstrBal)
                gNetPosMap.Add(lstrClientOrderCMPId, lobjBalhash)
            Else
                'for matching client account cmp id
                lobjBalhash = CType(gNetPosMap(lstrClientOrderCMPId), Hashtable)
                If lobjBalhash.ContainsKey(lstrclient) Then
                    lstrBal = CType(lobjBalhash(lstrclient), List(Of String))
                Else
                    lstrBal = New List(Of String)
                    lobjBalhash.Add(lstrclient, lstrBal)
                End If

                Dim bFound As Boolean = False
                ' Each stored row is prefixed with the column-name segment so its Unique
                ' Identifier can be read, and it is compared by the sixth identifier part. The
                ' quantities checked on a match come from the incoming row, with non-numeric B.
                ' Qty and S. Qty counted as 0.
                For llngRecIndex As Integer = 0 To lstrBal.Count - 1
                    If Not lstrBal.Item(llngRecIndex) Is Nothing Then
                        Dim lstrBov As String = lstrBal.Item(llngRecIndex)
                        Dim lstrModMessage As String = strBalHeader & lstrBov
                        Dim lobjExistingRec As New RecordHelper(lstrModMessage)
                        Dim lstrUniqueIdentifierForExistingRec As String = lobjExistingRec.getFieldByName(1, "Unique Identifier", 0)
                        Dim lstrIdentifierForExistingRec As String = lstrUniqueIdentifierForExistingRec.Replace("^", "~")
                        Dim llngCfQty As String = lobjModHeader.getFieldByName(1, "C/F Qty", 0)
                        Dim llngBQty As String = lobjModHeader.getFieldByName(1, "B. Qty", 0)
                        Dim llngBfQty As Integer = 0
                        If IsNumeric(llngBQty) Then llngBfQty = CInt(llngBQty)
                        Dim llngSQty As String = lobjModHeader.getFieldByName(1, "S. Qty.", 0)

                        Dim llngSv As Integer = 0
                        If IsNumeric(llngSQty) Then llngSv = CInt(llngSQty)
                        Dim lobjExistingIdentifier As New RecordHelper(lstrIdentifierForExistingRec)
                        Dim lstrPosEntryNoForExistingRec As String = lobjExistingIdentifier.getField(5, 0)

                        ' On a match the row is replaced. It is then removed for a "D" message, or
                        ' when C/F Qty, B. Qty and S. Qty are all 0. Only the first match is
                        ' handled.
                        If lstrPosEntryNoForExistingRec = lstrActPosEntryNo Then
                            lstrBal.Item(llngRecIndex) = lstrData
                            If lstrInsertDelete = "D" Then
                                lstrBal.RemoveAt(llngRecIndex)
                            Else
                                If llngCfQty = 0 Then
                                    If llngBfQty = 0 AndAlso llngSv = 0 Then lstrBal.RemoveAt(llngRecIndex)
                                End If
                            End If

                            bFound = True
                            Exit For
                        Else
                            bFound = False
                        End If
                    Else
                        bFound = False
                    End If
                Next

                ' A "D" message that matches nothing is only logged; any other unmatched row is
                ' appended.
                If lstrInsertDelete = "D" AndAlso bFound = False Then
                    Infrastructure.Logger.WriteLog("strD = D AndAlso bFound = False")
                ElseIf Not lstrBal Is Nothing AndAlso bFound = False Then
                    lstrBal.Add(lstrData)
                End If
            End If

            Infrastructure.Logger.WriteLog("return frmListNetPosition :UpdateInMemoryHashOnAutoRefresh " & lstrData)
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmListNetPosition :UpdateInMemoryHashOnAutoRefresh : " & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Merges a broadcast message into the grid. Data rows run from record 5 to numberOfRecords
    ''' minus pintMinusRecCntBy, so with 9 records and the default of 2, rows 5 to 7 are handled.
    ''' The result is True when the grid was loaded whole or an existing row was updated. It is
    ''' False after an error caught by the outer handlers, and unmatched rows leave it unchanged.
    ''' </summary>
    Private Function addUpdEntryForZALRORO(ByVal pstrMessage As String, ByVal pstrusId As String, _
                ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrActualDataForSave As String, _
                ByVal pstrWhereClause As String, Optional ByVal pintMinusRecCntBy As Short = 2) As Boolean

        addUpdEntryForZALRORO = False

        ' The lock serialises callers. The helper, search key, item position and record count used
        ' below are not locals, so they are shared between calls.
        SyncLock Me.ctlInheritedList
            Try
                Dim lintRecIndex As Short
                Dim lintKeyIndex As Short

                lobjBroadRefRecordHelper = New RecordHelper(pstrMessage)

                If lobjBroadRefRecordHelper.getField(0, 0) <> 1 Then

                    ' Messages with fewer than five records are ignored. When the grid holds at
                    ' most one row, the whole message is loaded instead of merged, and the column
                    ' headers are captured into mobjNetPosColHeaders only the first time.
                    If lobjBroadRefRecordHelper.numberOfRecords >= 5 Then
                        If Me.ctlInheritedList.GetItemCount <= 1 Then
                            Me.ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                            If mobjNetPosColHeaders Is Nothing Then
                                mobjNetPosColHeaders = Me.ctlInheritedList.GetColumnHeaders()
                            End If
                            Me.ctlInheritedList.RefreshRow(0)
                            addUpdEntryForZALRORO = True
                            Exit Function
                        End If

                        ' Layout and drawing are suspended for the batch. EndUpdate and
                        ' ResumeLayout after the inner Try still run when a row fails, because
                        ' that Try's handler does not rethrow.
                        Me.ctlInheritedList.SuspendLayout()
                        Me.ctlInheritedList.BeginUpdate()

                        Try
                            InitializeColumnIndexes()

                            lintItemPos = 0
                            ' With the default pintMinusRecCntBy of 2, the last record or two of
                            ' the message are not treated as data rows.
                            lintActualRecCnt = CShort(lobjBroadRefRecordHelper.numberOfRecords _
                                                - pintMinusRecCntBy)

                            For lintRecIndex = 5 To lintActualRecCnt
                                lstrSearchKey = New StringBuilder
                                lstrToken = New StringBuilder

                                lstrDelIntra = lobjBroadRefRecordHelper.getField(lintRecIndex, lintDelIntrColIndx)
                                lstrExch = lobjBroadRefRecordHelper.getField(lintRecIndex, lintExchColIndx)
                                lstrMarket = lobjBroadRefRecordHelper.getField(lintRecIndex, lintMktColIndx)
                                lstrUsId = lobjBroadRefRecordHelper.getField(lintRecIndex, lintUsIdColIndx)
                                ' The dealer part is empty when lintDealerIndex is not above 0 or
                                ' when the field reads "NULL" in any letter case.
                                If lintDealerIndex > 0 Then
                                    lstrDealer = lobjBroadRefRecordHelper.getField(lintRecIndex, lintDealerIndex)
                                    If lstrDealer.Trim.ToUpper = "NULL" Then lstrDealer = ""
                                Else
                                    lstrDealer = ""
                                End If
                                'build a search key to be used in findTextMatchInRange
                                lstrSearchKey.Append(lobjBroadRefRecordHelper.getField(lintRecIndex, lintTokenColIndx).Trim). _
                                                                   Append("^"). _
                                                                   Append(Trim(lstrExch)). _
                                                                   Append("^"). _
                                                                   Append(Trim(lstrMarket)). _
                                                                   Append("^"). _
                                                                   Append(Trim(lstrUsId)). _
                                                                   Append("^"). _
                                                                   Append(Trim(lstrDelIntra)). _
                                                                   Append("^"). _
                                                                   Append(Trim(lstrDealer))


                                ' The key is
                                ' token^lstrExch^lstrMarket^lstrUsId^lstrDelIntra^lstrDealer, all
                                ' trimmed. It is matched against column lintuniqueIndex starting
                                ' at row 0, and only a position above 0 counts as found.
                                lblnFound = False
                                lintItemPos = Me.ctlInheritedList.FindTextMatchInRange(lstrSearchKey.ToString, 0, _
                                                                lintuniqueIndex, False)

                                If lintItemPos > 0 Then lblnFound = True

                                If lblnFound Then
                                    'There is a special record whose BF is carried fwd, here.
                                    Try
                                        ' Totals are recalculated around the update: with True
                                        ' before any column is written, then with False after the
                                        ' new values and MTM P/L are in place.
                                        ClearALLTotalVariables()
                                        CalculateTotals(lintItemPos, True, False)
                                        With Me.ctlInheritedList
                                            .stopFlicker = True

                                            ' The column count is field 3 of record 0. Some
                                            ' columns keep their current values: the BF quantity,
                                            ' value and APR columns, every column while the grid
                                            ' is filtering, and the CMP, MTM and MTM P/L columns.
                                            For lintKeyIndex = 0 To CInt(lobjBroadRefRecordHelper.getField(0, 3)) - 1
                                                If Not (lintKeyIndex = lintBFQtyColIndx OrElse _
                                                                lintKeyIndex = lintBFValColIndx OrElse _
                                                                lintKeyIndex = lintBFAPRColIndx OrElse _
                                                                Me.ctlInheritedList.IsFiltering) Then
                                                    If Not (lintCMPColIndx = lintKeyIndex OrElse _
                                                                    lintMTMIndex = lintKeyIndex OrElse _
                                                                    lintMTMPLIndex = lintKeyIndex) Then

                                                        ' Net effect: with gblnIsInterOp False every column
                                                        ' reaching here is written. With it True, a column
                                                        ' is written only when mintAggregateData is 3 and it
                                                        ' is none of the NSE CMP, MTM, MTM P/L or today's
                                                        ' MTM columns.
                                                        If Not (gblnIsInterOp = True AndAlso (gblnIsInterOp = False OrElse mintAggregateData <> 3 OrElse lintCMPColIndx_NSE = lintKeyIndex OrElse lintMTMIndex_NSE = lintKeyIndex OrElse lintMTMPLIndex_NSE = lintKeyIndex OrElse lintTDYMTMNSEColIndx = lintKeyIndex)) Then

                                                            .SetModifiedValueToRecord( _
                                                           lobjBroadRefRecordHelper.getField(lintRecIndex, lintKeyIndex), _
                                                           lintItemPos, lintKeyIndex, False, False)
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End With

                                        ' The token and exchange passed in by the caller are used
                                        ' here, not those read from the row.
                                        FetchLTPandCalculateMTMPL(pstrToken, pstrExch, lintItemPos, lobjBroadRefRecordHelper, lintRecIndex, False)
                                        addUpdEntryForZALRORO = True

                                        CalculateTotals(lintItemPos, False, False)

                                        Me.ctlInheritedList.RefreshRow(lintItemPos)

                                    Catch ex As Exception
                                        Logger.WriteLog("Error in addupdentryForZALRORO for:-" & lstrSearchKey.ToString & ex.Message.ToString)
                                    End Try

                                    ' Queuing the raw data for insert has its own Try, so a queue
                                    ' failure does not undo the grid update already made.
                                    Try
                                        Logger.WriteLog("Rec found and send for insert-" & pstrActualDataForSave)
                                        gfrmMDIMain.addDataIntoNetPosInsertQue(pstrActualDataForSave)
                                    Catch ex As Exception
                                        Logger.WriteLog("Error in addDataIntoNetPosInsertQue " & ex.Message.ToString)
                                    End Try
                                Else
                                    ' An unmatched row is saved to the tables, the screen data is
                                    ' reloaded with pstrWhereClause, and the whole reloaded data
                                    ' is inserted into the grid at position 5.
                                    Try
                                        Logger.WriteLog("Not Found in NetPos-" & lstrSearchKey.ToString)
                                        Logger.WriteLog("Rec Not found in netpos" & pstrActualDataForSave)
                                        'Insert that record into our tables.
                                        gfrmMDIMain.insertDataIntoTables(pstrActualDataForSave, "82")

                                        'fetch whole data again, also Saves time for Script Services again
                                        mobjNetPositionScreen.ProcessHeaderData(pstrWhereClause, Nothing)

                                        Dim lobjRecHelper As RecordHelper
                                        'insert at 5th position
                                        lobjRecHelper = New RecordHelper(mobjNetPositionScreen.FullData)
                                        Me.ctlInheritedList.insertItem(lobjRecHelper, 5, Nothing)

                                        ' lintItemPos still holds the not-found result here, so
                                        ' totals and refresh use that position. The totals row
                                        ' index is then set to the last row of the grown grid.
                                        ClearALLTotalVariables()
                                        CalculateTotals(lintItemPos, False, False)
                                        Me.ctlInheritedList.RefreshRow(lintItemPos)

                                        If Me.ctlInheritedList.GetItemCount > 0 Then
                                            Me.ctlInheritedList.CheckSetNRemoveFocusNSelection(lintItemPos, Me.ctlInheritedList.SelectedIndices)
                                            Me.ctlInheritedList.RowIndexOfTotals = Me.ctlInheritedList.GetItemCount - 1
                                        End If
                                        ' The new row is announced as token^exchange^market, built
                                        ' from the caller's token and exchange and this row's
                                        ' market.
                                        SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & lstrMarket, "", "")

                                    Catch ex As Exception
                                        Logger.WriteLog("Error in addupdentryForZALRORO for:-" & lstrSearchKey.ToString & ex.Message.ToString)
                                    End Try
                                End If
                            Next
                        Catch ex As Exception

                            Logger.WriteLog("Error in addupdentryForZALRORO :-" & ex.Message.ToString)

                            addUpdEntryForZALRORO = False
                        Finally
                            ' stopFlicker is cleared in every case, having been set only while
                            ' existing rows were updated.
                            Me.ctlInheritedList.stopFlicker = False
                        End Try

                        Me.ctlInheritedList.EndUpdate()
                        Me.ctlInheritedList.ResumeLayout()

                        ' The search key and token builders are fields, so they are released once
                        ' the batch ends.
                        lstrSearchKey = Nothing
                        lstrToken = Nothing
                    End If
                End If


            Catch ex As Exception
                ' Any error outside the batch is logged and the result set to False; leaving the
                ' SyncLock releases the lock on the grid either way.
                Logger.WriteLog("Error in addupdentryForZALRORO :-" & ex.Message.ToString)
                addUpdEntryForZALRORO = False

            End Try
        End SyncLock

    End Function
#End Region

End Class


#End Region
