' Loads a single contract's details from the server and shows them on the form's security tab.
' ShowContracts is the entry point: it parses the token into mlngZALVITROContractId, FetchAllData
' sends that id as the SPTID parameter of the "ListEGRDetails" request, and on success the reply
' is wrapped in mobjRecordHelper, which FillConrolsWithValues then reads. The contract id and the
' record helper are form state shared between these steps, so FetchAllData must succeed before the
' controls are filled. A list view column click switches between normal and alternate sorting by
' remembering the last clicked column. SecurityItem is a list view row that carries a security's
' identifiers.
Imports InheritedList.InheritedList
Imports Constants.General
Imports Constants.SecurityBean
Imports GUI.cmpMessageBox
Imports Infrastructure
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityKeyEvents

Partial Public Class frmContractBSEEGR
    Inherits GUI.cmpForm

#Region "Member Variables"

    ''' <summary>
    ''' Members are numbered from zero in declaration order, so Symbol is 0 and SIZE is 5, the count
    ''' of the named parameters before it.
    ''' </summary>
    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum
#End Region

#Region "Events"
    ''' <summary>
    ''' FetchAllData and FillContractListBox call through these shared instances, which are obtained
    ''' here with GetInstance.
    ''' </summary>
    Private Sub frmZALVITROContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance
        mobjUtilityEMS = UtilityEMS.GetInstance

        Dim strExchange As String = ""
        strExchange = mobjUtilityEMS.GetExchangeString(EX_ZALVITRO_VALUE)

    End Sub

#End Region


#Region "Properties"

    ''' <summary>
    ''' This is the same field that ShowContracts sets and FetchAllData sends as SPTID, so setting
    ''' it chooses which contract the next fetch loads.
    ''' </summary>
    Public Property Id() As Long
        Get
            Id = mlngZALVITROContractId
        End Get
        Set(ByVal Value As Long)
            mlngZALVITROContractId = Value
        End Set
    End Property

#End Region

#Region "Private Methods"

    Private Sub InitializeComponentCustom()
        MapSpecialKeyPressEvent(Controls)
    End Sub

    ''' <summary>
    ''' Only a trimmed value of "1" or "Y" checks the box. Anything else unchecks it, including "y",
    ''' "0", a blank string or Nothing, because the VB Trim function returns an empty string for
    ''' Nothing.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As System.Windows.Forms.CheckBox, ByVal strData As String)

        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If

    End Sub


    Private Sub ResetAllControls()
        
    End Sub
    ''' <summary>
    ''' Returns False without calling the server when the id is zero or negative. Both arrays have
    ''' an upper bound of 2, so each holds three elements, and only index 0 is filled before the
    ''' call.
    ''' </summary>
    Private Function FetchAllData() As Boolean

        Dim strNames(2), strValue(2) As String
        Dim strReply As String

        If mlngZALVITROContractId <= 0 Then Return False
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        strNames(0) = "SPTID"
        strValue(0) = CStr(mlngZALVITROContractId)

        ' If the call throws, the Catch block restores the cursor, logs the message and returns
        ' False. The Finally block restores the cursor in every case.
        Try
            strReply = mobjGetDataForStock.GetDataFromServer("ListEGRDetails", strNames, strValue, False, Nothing)
        Catch ex As Exception
            Cursor = System.Windows.Forms.Cursors.Default
            Logger.WriteLog("Error in frmContractZALVITRO inside FetchAllData" & ex.Message)
            Return False
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try

        ' The first character of the reply is a status flag, and "1" means an error whose text
        ' follows it. For example, the reply "1No data" shows "No data" in an error dialog and
        ' returns False.
        If strReply.Substring(0, 1) = "1" Then
            Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(strReply.Substring(1), "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            Return False
        End If

        ' The parsed reply is kept in a field so that ShowContracts can pass it on to
        ' FillConrolsWithValues once this returns True.
        mobjRecordHelper = New RecordSplitter.RecordHelper(strReply)
        Cursor = System.Windows.Forms.Cursors.Default
        Return True

    End Function

    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        Dim intCount As Integer
        Dim intSize As Integer
        Dim objScrip As Utilities.SecurityBase
        Dim strSecurtyId As String
        Dim strSymbol As String

        Try

            ' Rows before ROW_DATA_START are skipped, and the loop runs only when there is at
            ' least one row after them. For example, if ROW_DATA_START were 2 and there were 5
            ' records, rows 2, 3 and 4 would be read.
            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then

                intSize = pobjRecordHelper.numberOfRecords

                For intCount = ROW_DATA_START To intSize - 1

                    strSecurtyId = pobjRecordHelper.getFieldByName(intCount, f_Id)
                    strSymbol = pobjRecordHelper.getFieldByName(intCount, f_Symbol)
                    ' The lookup is keyed by the exchange constant, the form's contract id and the
                    ' market constant.
                    objScrip = mobjUtilityScrip.GetScript(EX_ZALVITRO_VALUE, mlngZALVITROContractId, MKT_EGR_VALUE)

                Next

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITRO inside FillContractListBox" & ex.Message)
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub GetSelectedBSEEGRContractDetails(ByVal pstrCMToken As String)

        Dim objSecurityItem As SecurityItem

        Try

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITRO inside btnGetSelectedContract_Click" & ex.Message)
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

#End Region


#Region "Control Events"

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The parameter is a String, so the Long id is passed as its decimal text.
        GetSelectedBSEEGRContractDetails(mlngZALVITROContractId)

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ResetAllControls()

    End Sub


    ''' <summary>
    ''' The first click on a column sorts normally and records that column. A second click on the
    ''' same column sets AltSort and resets the record to -1, so a third click sorts normally again.
    ''' For example, clicking column 2 three times gives normal, alternate, then normal.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

        Dim [sort] = New SortClass

        Try

            [sort].column = e.Column

            If mintSelectedCol = e.Column Then
                [sort].AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            CType(sender, System.Windows.Forms.ListView).ListViewItemSorter = [sort]
            CType(sender, System.Windows.Forms.ListView).Sort()

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITRO inside lstContract_ColumnClick" & ex.Message)
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' CLng throws on a token that is not numeric. That exception is caught and logged, and nothing
    ''' is displayed.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrCMToken As String, ByVal pstrExchange As String)

        Try

            mlngZALVITROContractId = pstrCMToken

            mlngZALVITROContractId = CLng(pstrCMToken)

            If FetchAllData() = True Then
                ' The row index constants tell the filler where the column names and the data rows
                ' sit within mobjRecordHelper.
                FillConrolsWithValues(tapZALVITROSecurity.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
            Else
                ' When the fetch fails, the controls keep whatever values they already had.
                Exit Sub
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractBSEEGR inside ShowContracts" & ex.Message)

        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub frmContractZALVITRO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        GetSelectedBSEEGRContractDetails(mlngZALVITROContractId)
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If mobjUtilityScrip IsNot Nothing Then
        End If
    End Sub

    ''' <summary>
    ''' Text holds SCId, and the subitems follow in column order: Symbol, CompanyName, Series,
    ''' NSCID, BSCID. ISIN and ExchangeId are stored on the item but are not shown as columns.
    ''' </summary>
    Public Class SecurityItem
        Inherits System.Windows.Forms.ListViewItem

#Region "Member Variables"

        Private mstrSCId As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrCompanyName As String
        Private mstrNSCID As String
        Private mstrBSCID As String
        Private mstrISIN As String
        Public Property ISIN() As String
        Public Property ExchangeId() As String

#End Region

#Region "Properties"

        Public Property SCId() As String
            Get
                SCId = mstrSCId
            End Get
            Set(ByVal Value As String)
                mstrSCId = Value
            End Set
        End Property

        Public Property Symbol() As String
            Get
                Symbol = mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property

        Public Property Series() As String
            Get
                Series = mstrSeries
            End Get
            Set(ByVal Value As String)
                mstrSeries = Value
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                CompanyName = mstrCompanyName
            End Get
            Set(ByVal Value As String)
                mstrCompanyName = Value
            End Set
        End Property
        Public Property NSCID() As String
            Get
                NSCID = mstrNSCID
            End Get
            Set(ByVal Value As String)
                mstrNSCID = Value
            End Set
        End Property

        Public Property BSCID() As String
            Get
                BSCID = mstrBSCID
            End Get
            Set(ByVal Value As String)
                mstrBSCID = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' The column texts are set only here. Changing a property later updates the stored field
        ''' but not the text shown in the list view.
        ''' </summary>
        Public Sub New(ByVal pstrSCId As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrCompanyName As String, ByVal pstrNSCID As String, ByVal pstrBSCID As String, ByVal pstrISIN As String, ByVal pstrExchangeID As String)
            MyBase.New()

            mstrSCId = pstrSCId
            mstrSymbol = pstrSymbol
            mstrCompanyName = pstrCompanyName
            mstrSeries = pstrSeries
            mstrNSCID = pstrNSCID
            mstrBSCID = pstrBSCID
            ISIN = pstrISIN
            ExchangeId = pstrExchangeID

            Text = pstrSCId
            SubItems.Add(pstrSymbol)
            SubItems.Add(pstrCompanyName)
            SubItems.Add(pstrSeries)
            SubItems.Add(pstrNSCID)
            SubItems.Add(pstrBSCID)

        End Sub

    End Class

End Class
